/*
 * Opens the database manager as a modal WPF window and reports how it closed. Every public
 * overload calls one private method. That method creates the machine from a file name and language
 * id, binds a view model to the window, waits for the dialog, and then takes the selected cut data
 * if there is one. The overloads differ only in where the language comes from, whether initial
 * conditions and results are exposed, and whether edit mode is on.
 */
using System.Collections.Generic;
using BRIVORIO.EdmDatabaseManager.Manager.View;
using BRIVORIO.EdmDatabaseManager.Manager.ViewModel;
using System.Threading;
using BRIVORIO.Wpf;
using BRIVORIO.EdmDatabaseManager.Properties;

namespace BRIVORIO.EdmDatabaseManager.Manager.Model.Factory
{
    class EdmDatabaseManager : IEdmDatabaseManager
    {
        internal EdmDatabaseManager(IEdmDatabaseService edmDatabaseService)
        {
            EdmDatabaseService = edmDatabaseService;
        }

        public IEdmDatabaseService EdmDatabaseService { get; set; }
		
        /// <summary>
        /// The window's result and the cut data are independent. cutData is filled whenever a
        /// selection exists, even when the dialog returns false.
        /// </summary>
        private bool ShowDbManager(string filename, int lcid, List<IKeyValuePair> initialConditions, out IMachine machine, out ICutData cutData, bool isEdit)
        {
            machine = DefaultFactory.CreateMachine(filename, lcid, isEdit);

            var vm = new DbManagerViewModel(this, machine, initialConditions, isEdit);
            var win = new DbManagerWindow(vm) { DataContext = vm };

            cutData = null;
            // ShowDialog blocks until the window closes, and reading Value throws if the result is
            // null.
            var ret = win.ShowDialog().Value;
            if (vm.SelectedCutData != null)
                cutData = vm.SelectedCutData.CutData;
            else
                cutData = null;
            return ret;
        }



        // Uses thread culture config to enable UI support.
        public bool ShowDbManager()
        {
            // Takes the language from the current thread culture. The empty file name and empty
            // conditions go to the private method unchanged.
            int lcid = System.Threading.Thread.CurrentThread.CurrentCulture.LCID;
            IMachine machine;
            ICutData cutData;
            return ShowDbManager("", lcid, new List<IKeyValuePair>(), out machine, out cutData, false);
        }

        // For use by other Vendors.  Allows the language to be controlled by our setting and
        // the filename to be set so we know the machine being used.
        public bool ShowDbManager(string filename, int lcid)
        {
            IMachine machine;
            ICutData cutData;
            return ShowDbManager(filename, lcid, new List<IKeyValuePair>(), out machine, out cutData, false);
        }

        public bool ShowDbManager(string filename, int lcid, List<IKeyValuePair> initialConditions, out IMachine machine, out ICutData cutData)
        {
            return ShowDbManager(filename, lcid, initialConditions, out machine, out cutData, false);
        }

        public bool ShowDbManagerEditMode(string filename, int lcid)
        {
            IMachine machine;
            ICutData cutData;
            // Works like the two-argument overload, except that the dialog opens in edit mode.
            return ShowDbManager(filename, lcid, new List<IKeyValuePair>(), out machine, out cutData, true);
        }
    }
}
