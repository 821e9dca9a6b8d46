/*
 * Wraps one cut data record for the window. On first read it builds one row view model per table
 * row and one view model per single-value cut info item. Each collection is then kept and handed
 * out again on later reads.
 */
using System.Collections.ObjectModel;
using BRIVORIO.EdmDatabaseManager.Manager.Model;
using BRIVORIO.Wpf.Common;

namespace BRIVORIO.EdmDatabaseManager.Manager.ViewModel
{
    /// <summary>
    /// The cut data shown in the window: its rows for the grid and its cut info values.
    /// </summary>
    public class CutDataViewModel : ObservableObject
    {
        /// <summary>
        /// Stays null until Rows is first read, which fills it from the CutData of that moment;
        /// later reads return the same collection.
        /// </summary>
        private ObservableCollection<RowViewModel> _rows;
        private ObservableCollection<object> _cutInfoItems;

        public CutDataViewModel(DbManagerViewModel dbManagerViewModel, ICutData cutData)
        {
            DbManagerViewModel = dbManagerViewModel;
            CutData = cutData;
        }

        public DbManagerViewModel DbManagerViewModel { get; set; }

        public ICutData CutData { get; set; }

        public ObservableCollection<RowViewModel> Rows
        {
            get
            {
                // CutData must be set before the first read, since its table rows are walked here.
                if (_rows == null)
                {
                    _rows = new ObservableCollection<RowViewModel>();
                    foreach (var row in CutData.CutDataTable.Rows)
                        _rows.Add(new RowViewModel(row, this));
                }
                return _rows;
            }
        }

        public ObservableCollection<object> CutInfoItems
        {
            get
            {
                if (_cutInfoItems == null)
                {
                    _cutInfoItems = new ObservableCollection<object>();
                    foreach (var item in CutData.CutInfoItems)
                    {
                        var single = item as ICutInfoSingleValue;
                        // Cut info items of any other kind are left out. The edit mode flag is
                        // read once per item, when the collection is built, and passed to the
                        // item's view model.
                        if (single != null)
                            _cutInfoItems.Add(new CutInfoSingleValueViewModel(single, DbManagerViewModel, DbManagerViewModel.IsEditMode));
                    }
                }
                return _cutInfoItems;
            }
        }
    }
}
