using System.Collections.ObjectModel;
using System.Linq;
using BRIVORIO.EdmDatabaseManager.Manager.Model;
using BRIVORIO.Wpf.Common;

namespace BRIVORIO.EdmDatabaseManager.Manager.ViewModel
{
    /// <summary>
    /// One criteria level of the window (isHeader: a combo whose items are the values of that
    /// level), or one value of such a level. Choosing another value rebuilds the levels below it.
    /// </summary>
    public class ListItemViewModel : ObservableObject
    {
        private ListItemViewModel _selectedItem;
        private readonly ObservableCollection<ListItemViewModel> _items = new ObservableCollection<ListItemViewModel>();

        public ListItemViewModel(DbManagerViewModel dbManagerViewModel, IListItem listItem, bool isHeader)
        {
            DbManagerViewModel = dbManagerViewModel;
            ListItem = listItem;
            if (isHeader)
            {
                foreach (var child in listItem.ListItems)
                    _items.Add(new ListItemViewModel(dbManagerViewModel, child, false));
                _selectedItem = _items.FirstOrDefault();
            }
        }

        public DbManagerViewModel DbManagerViewModel { get; set; }

        public IListItem ListItem { get; set; }

        /// <summary>
        /// The element name of the level's values, e.g. "Material".
        /// </summary>
        public string HeaderKey
        {
            get { return ListItem.ListItems.Count > 0 ? ListItem.ListItems[0].Header : ListItem.Header; }
        }

        /// <summary>
        /// The translated name of the level's values.
        /// </summary>
        public string HeaderCaption
        {
            get { return ListItem.ListItems.Count > 0 ? ListItem.ListItems[0].HeaderCaption : ListItem.HeaderCaption; }
        }

        public string DisplayName
        {
            get { return ListItem.DisplayName; }
        }

        public ObservableCollection<ListItemViewModel> Items
        {
            get { return _items; }
        }

        public ListItemViewModel SelectedItem
        {
            get { return _selectedItem; }
            set
            {
                if (value == null || value == _selectedItem) return;
                _selectedItem = value;
                NotifyPropertyChanged("SelectedItem");
                // The levels below this one follow the new value.
                var levels = DbManagerViewModel.Items;
                int index = levels.IndexOf(this);
                while (index >= 0 && levels.Count > index + 1)
                    levels.RemoveAt(levels.Count - 1);
                DbManagerViewModel.RefreshItems(value.ListItem);
            }
        }

        public override string ToString()
        {
            return DisplayName;
        }
    }
}
