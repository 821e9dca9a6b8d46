/*
 * Wraps one machine read from a maker's database for the converter's list, showing its name and
 * keeping whether the user ticked it.
 */
using BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers;
using BRIVORIO.Wpf.Common;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.ViewModel
{
    /// <summary>
    /// One machine of the maker's database in the converter's list; ticked ones are converted.
    /// </summary>
    public class MachineItemViewModel : ObservableObject
    {
        private bool _checked;

        internal MachineItemViewModel(BaseMachine machine)
        {
            Machine = machine;
        }

        internal BaseMachine Machine { get; private set; }

        public string Caption
        {
            get { return Machine.Name; }
        }

        public bool Checked
        {
            get { return _checked; }
            set
            {
                // Setting the same value again raises no PropertyChanged event.
                if (_checked == value) return;
                _checked = value;
                NotifyPropertyChanged("Checked");
            }
        }
    }
}
