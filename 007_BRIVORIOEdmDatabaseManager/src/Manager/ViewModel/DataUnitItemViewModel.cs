using BRIVORIO.Wpf.Common;

namespace BRIVORIO.EdmDatabaseManager.Manager.ViewModel
{
    /// <summary>
    /// One entry of the data unit list: the unit and its caption.
    /// </summary>
    public class DataUnitItemViewModel : ObservableObject
    {
        public DataUnitItemViewModel(SystemUnit systemUnit)
        {
            SystemUnit = systemUnit;
        }

        public SystemUnit SystemUnit { get; private set; }

        public string Caption
        {
            get { return SystemUnit == SystemUnit.Metric ? Properties.Resources.Metric : Properties.Resources.Inch; }
        }

        public override string ToString()
        {
            return Caption;
        }
    }
}
