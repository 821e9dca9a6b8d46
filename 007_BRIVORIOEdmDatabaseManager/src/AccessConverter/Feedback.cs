using System.Windows;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter
{
    /// <summary>
    /// Tells the user of the converter that something went wrong.
    /// </summary>
    internal static class Feedback
    {
        internal static void ShowError(string message)
        {
            MessageBox.Show(message, "Edm Database Converter", MessageBoxButton.OK, MessageBoxImage.Error);
        }
    }
}
