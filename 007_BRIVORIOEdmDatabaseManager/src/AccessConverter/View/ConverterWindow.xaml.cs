/*
 * Hosts the database converter: once the XAML is loaded it creates a DatabaseConverterViewModel
 * and makes it the DataContext, so the window's bindings resolve against it, and Cancel simply
 * closes the window.
 */
using System.Windows;
using System.Windows.Controls;
using BRIVORIO.EdmDatabaseManager.AccessConverter.ViewModel;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.View
{
	public partial class ConverterWindow : Window
	{
		public ConverterWindow()
		{
			this.InitializeComponent();

		    this.DatabaseConverterViewModel = new DatabaseConverterViewModel();
		    this.DataContext = this.DatabaseConverterViewModel;
		}

	    public DatabaseConverterViewModel DatabaseConverterViewModel { get; set; }
	    private void ButtonCancel_Click(object sender, RoutedEventArgs e) {
            this.Close();
        }


    }
}
