/*
 * Wraps an IRow for binding. Caption and Key read and write straight through to the row and raise
 * a change notification only when the new value differs. Cells builds one CellViewModel per row
 * cell on first access, each sharing the owning CutDataViewModel.
 */
using System.Collections.ObjectModel;
using BRIVORIO.EdmDatabaseManager.Manager.Model;
using BRIVORIO.EdmDatabaseManager.Properties;
using BRIVORIO.Wpf.Common;

namespace BRIVORIO.EdmDatabaseManager.Manager.ViewModel
{
    public class RowViewModel : ObservableObject
    {
        private ObservableCollection<CellViewModel> _cells;
  
        public RowViewModel(IRow row , CutDataViewModel cutDataViewModel)
        {
            CutDataViewModel = cutDataViewModel;
            Row = row;
        }

        public IRow Row { get; set; }

        public CutDataViewModel CutDataViewModel { get; set; }

        #region Caption

        public string Caption
        {
            get
            {
                    return Row.Caption;
            }
            set
            {
                // The comparison is an ordinal, case-sensitive string equality, so changing "abc"
                // to "ABC" still updates the row and notifies.
                if (!value.Equals(Caption))
                {
                    Row.Caption = value;
                    NotifyPropertyChanged("Caption");
                }
            }
        }
        #endregion

        #region Key

        public string Key
        {
            get
            {
                return Row.Key;
            }
            set
            {
                if (!value.Equals(Key))
                {
                    Row.Key = value;
                    NotifyPropertyChanged("Key");
                }
            }
        }
        #endregion

        public ObservableCollection<CellViewModel> Cells
        {
            get
            {
                // The collection is built once, so cells added to Row afterwards do not appear in
                // it.
                if (_cells == null)
                {
                    _cells = new ObservableCollection<CellViewModel>();
                    foreach (var cell in Row.Cells)
                    {
                        _cells.Add(new CellViewModel(cell, CutDataViewModel));
                    }
                }
                return _cells;
            }
        }
    }
}
