/*
 * Launches the editor by handing the dialog service to a factory-built manager and opening it in
 * edit mode.
 */
using BRIVORIO.EdmDatabaseManager.Manager.Model;
using BRIVORIO.EdmDatabaseManager.Manager.Model.Factory;
using System;
using System.Threading;

namespace BRIVORIO.EdmDatabaseEditor
{
  static class Program
  {
    /// <summary>
    /// OpenFileDialog requires a single-threaded apartment.
    /// </summary>
    [STAThread]
    static void Main()
    {
      EdmDatabaseService service = new EdmDatabaseService();
      IEdmDatabaseManager dbManager = DefaultFactory.CreateEdmDatabaseManager(service);
      dbManager.ShowDbManagerEditMode("", Thread.CurrentThread.CurrentCulture.LCID);
    }
  }
}
