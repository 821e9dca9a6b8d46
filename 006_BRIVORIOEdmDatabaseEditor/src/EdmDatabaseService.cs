/*
 * Supplies callbacks for the database manager: a modal picker whose single chosen XML machine file
 * is returned through an out parameter, and a help request that does nothing.
 */
using BRIVORIO.EdmDatabaseManager.Manager.Model;
using System.Windows.Forms;

namespace BRIVORIO.EdmDatabaseEditor
{
  public class EdmDatabaseService : IEdmDatabaseService
  {
    #region IEdmDatabaseService Members
    public bool GetMachineFile(string currentFolderPath, out string machineFile)
    {
      // When the user cancels, the out value stays empty and the method returns false.
      machineFile = "";

      OpenFileDialog openDlg = new OpenFileDialog();
      openDlg.InitialDirectory = currentFolderPath;
      openDlg.Multiselect = false;
      openDlg.Title = "Select machine file";     
      openDlg.Filter = "Edm Machine Files (*.xml)|*.xml";
      DialogResult openResult = openDlg.ShowDialog();
      if (openResult == DialogResult.OK)
      {
        machineFile = openDlg.FileName;
        openDlg.Dispose();
        return true;
      }
      return false;
    }

    public void ShowHelp(string topicId)
    {
    }
    #endregion
  }
}
