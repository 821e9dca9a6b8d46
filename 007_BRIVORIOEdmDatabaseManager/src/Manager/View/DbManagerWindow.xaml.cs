using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Data;
using BRIVORIO.EdmDatabaseManager.Manager.ViewModel;
using BRIVORIO.EdmDatabaseManager.Manager.Model;

namespace BRIVORIO.EdmDatabaseManager.Manager.View
{
    /// <summary>
    /// Interaction logic for DbManagerWindow.xaml
    /// </summary>
    public partial class DbManagerWindow : Window
    {
        public DbManagerWindow(DbManagerViewModel dbManagerViewModel)
        {
            InitializeComponent();
            DataContext = dbManagerViewModel;
            DbManagerViewModel = dbManagerViewModel;

            // The view model keeps a reference to this window.
            DbManagerViewModel.Window = this;
            DbManagerViewModel.PropertyChanged +=new PropertyChangedEventHandler(DbManagerViewModelPropertyChanged);
        } 

        public DbManagerViewModel DbManagerViewModel { get; set; }

        void DbManagerViewModelPropertyChanged(object sender, PropertyChangedEventArgs e) 
        {
            // If selected cut data is changed, cutdata columns are rebuilt
            if (e.PropertyName == "SelectedCutData")
               RefreshCutDataColumns();
        }

        /// <summary>
        /// Columns are built by hand from the machine's CutDataColumns, because AutoGenerateColumns
        /// is off in the XAML.
        /// </summary>
        private void RefreshCutDataColumns()
        {
            cutDataGrid.Columns.Clear();

            // currentIndex counts every column, visible or not, so a grid column still binds to
            // its own cell when earlier columns are hidden. For example, with column 1 hidden, the
            // second grid column binds Cells[2].
            int currentIndex = 0;
            foreach (IColumn cutDataColumn in DbManagerViewModel.Machine.CutDataColumns)
            {
                // Bind the datagrid to the cells collection in the definied columns index.
                var binding = new Binding(string.Format("Cells[{0}].Value", currentIndex));
                binding.NotifyOnTargetUpdated = true;

                // Set column's name and bind it to the cells collection.
                DataGridTextColumn textColumn = new DataGridTextColumn
                {
                    Header = cutDataColumn.Caption,
                    Binding = binding
                };

                // If edit mode is ON show all, otherwise only visible ones.
                if (DbManagerViewModel.IsEditMode)
                    cutDataGrid.Columns.Add(textColumn);
                else if(cutDataColumn.Visible)
                    cutDataGrid.Columns.Add(textColumn);

                // Expand last column's width.
                if (DbManagerViewModel.SelectedCutData != null && 
                    currentIndex == DbManagerViewModel.SelectedCutData.CutData.CutDataTable.Columns.Count - 1)
                    textColumn.Width = new DataGridLength(1, DataGridLengthUnitType.Auto);

                // Increment current column index.
                currentIndex++;
            }
        }

        /// <summary>
        /// Initialize cutdata datagrid.
        /// </summary>
        private void Window_Loaded(object sender, RoutedEventArgs e)
        {
            // The grid has no columns until this first build; later rebuilds come from
            // SelectedCutData changes.
            RefreshCutDataColumns();
        }

        private void ButtonOK_Click(object sender, System.Windows.RoutedEventArgs e)
        {
            // ShowDialog returns true to the caller. WPF throws if DialogResult is set on a window
            // not opened with ShowDialog.
            DialogResult = true;
            Close();
        }

        private void ButtonCancel_Click(object sender, System.Windows.RoutedEventArgs e)
        {
            // ShowDialog returns false to the caller.
            DialogResult = false;
            Close();
        }

    }
}
