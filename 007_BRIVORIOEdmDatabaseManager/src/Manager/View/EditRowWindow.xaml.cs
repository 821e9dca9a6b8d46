/*
 * Dialog for editing a row through a RowViewModel bound as its DataContext. OK checks the caption
 * and key text boxes and keeps the dialog open with an error if either is empty or the key
 * contains whitespace. Otherwise it sets DialogResult and closes, as Cancel does.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using BRIVORIO.EdmDatabaseManager.Manager.ViewModel;

namespace BRIVORIO.EdmDatabaseManager.Manager.View
{
	public partial class EditRowWindow : Window
	{
        public EditRowWindow(RowViewModel rowViewModel, string caption) {
            this.InitializeComponent();
            this.RowViewModel = rowViewModel;
            this.DataContext = rowViewModel;
            this.Title = caption;
		}

	    public RowViewModel RowViewModel { get; set; }

        private void ButtonCancel_Click(object sender, RoutedEventArgs e) {
            this.DialogResult = false;
            this.Close();
        }

        private void ButtonOK_Click(object sender, RoutedEventArgs e) {
            if (this.captionTextBox.Text == "") {
                Utilities.ShowError(Properties.Resources.Error_EmptyCaption);
                return;
            }
            if (this.keyTextBox.Text == "") {
                Utilities.ShowError(Properties.Resources.Error_EmptyKey);
                return;
            }
            // A key of "my key" is rejected here, and a key made only of spaces passes the empty
            // check above but fails this one. Tabs and line breaks count as whitespace too.
            if (this.HasWhiteSpace(this.keyTextBox.Text)) {
                Utilities.ShowError(Properties.Resources.Error_KeyHasWhitespace);
                return;
            }
            DialogResult = true;
            this.Close();
        }

        private bool HasWhiteSpace(string s) {
            if (s == null) {
                throw new ArgumentNullException("s");
            }

            for (int i = 0; i < s.Length; i++) {
                if (char.IsWhiteSpace(s[i])) {
                    return true;
                }
            }
            return false;
        }
	}
}
