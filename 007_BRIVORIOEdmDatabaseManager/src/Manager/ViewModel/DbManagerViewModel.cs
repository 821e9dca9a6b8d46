/*
 * Backs the database browser window by mirroring a machine model's header fields and building one
 * selection level per depth of the machine's list-item tree. It exposes the cut data reached
 * through that tree and offers commands to open, save, copy, show help, and add, edit or delete
 * cut data rows. The constructor needs Machine set before InitializeMachine subscribes to it and
 * fills Items, and SetDefaults then picks selections in Items from saved criteria. Machine
 * property changes are re-raised here under the same names. Several getters also raise their
 * matching Visible flag, so a field's visibility is re-read whenever its value is read.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows;
using BRIVORIO.Wpf.Commands;
using System.ComponentModel;
using System.Windows.Input;
using System.IO;
using System.Text;
using System.Collections.ObjectModel;
using BRIVORIO.EdmDatabaseManager.Manager.View;

namespace BRIVORIO.EdmDatabaseManager.Manager.ViewModel
{
    public class DbManagerViewModel : BRIVORIO.Wpf.Common.ObservableObject
    {
        private RowViewModel _selectedCutDataRow = null;

        private CutDataViewModel _selectedCutData;
        private ObservableCollection<ListItemViewModel> _items;
        private List<DataUnitItemViewModel> _dataUnitList = null;
        private DelegateCommand _openFileCmd;
        private DelegateCommand _helpCmd;
        private DelegateCommand _copyCmd;
        private DelegateCommand _deleteRowCmd;
        private DelegateCommand _addRowCmd;
        private DelegateCommand _editRowCmd;
        private DelegateCommand _saveXmlCmd;

        /// <summary>
        /// The order matters: Machine is assigned before InitializeMachine dereferences it, and
        /// SetDefaults runs last because it matches the criteria against the Items that
        /// InitializeMachine builds.
        /// </summary>
        public DbManagerViewModel(Model.IEdmDatabaseManager edmDatabaseManager, Model.IMachine machine, List<Model.IKeyValuePair> critieria, bool canEdit)
        {
            IsEditMode = canEdit;
            EdmDatabaseManager = edmDatabaseManager;
            Machine = machine;
            InitializeMachine();
            SetDefaults(critieria);
        }

        public RowViewModel SelectedCutDataRow
        {
            get { return _selectedCutDataRow; }
            set 
            {
                // Clearing the selection also re-raises CanDeleteRow, so controls bound to it turn
                // off once no row is selected.
                if (value == null)
                {
                    _selectedCutDataRow = null;
                    NotifyPropertyChanged("SelectedCutDataRow");
                    NotifyPropertyChanged("CanDeleteRow");
                    return;
                }
                if (!value.Equals(this.SelectedCutDataRow))
                {
                    _selectedCutDataRow = value;
                    NotifyPropertyChanged("SelectedCutDataRow");
                    NotifyPropertyChanged("CanDeleteRow");
                } 
            }
        }

        /// <summary>
        /// Gets can delete row.
        /// </summary>
        public bool CanDeleteRow
        {
            get { return this.SelectedCutDataRow != null; }
        }

        /// <summary>
        /// Fixed at construction. Captions, the MachineName source and every Visible flag depend on
        /// this value.
        /// </summary>
        public bool IsEditMode { get; set; }

        /// <summary>
        /// Used as the Owner of the modal row dialogs in AddRow and EditRow.
        /// </summary>
        public System.Windows.Window Window { get; set; }

        public int TrailingDigits
        {
            get
            {
                // Inch gives 6 decimal places and Metric gives 4; any other unit falls back to the
                // inch value of 6.
                switch (Machine.DataUnit)
                {
                    case SystemUnit.Inch:
                        return 6;
                    case SystemUnit.Metric:
                        return 4;
                    default:
                        return 6;
                }
            }
        }

        /// <summary>
        /// Change the displayname of the listitem
        /// </summary>
        /// <param name="header">machine header</param>
        /// <param name="oldvalue">old value</param>
        /// <param name="newvalue">new value</param>
        public void RenameListItem(string header, string oldvalue, string newvalue)
        {
            // Starts the recursive rename at the machine's root list item, so matches at any depth
            // of the tree are renamed.
            this.RenameListItem(this.Machine.ListItem, header, oldvalue, newvalue);
        }

        /// <summary>
        /// Change the displayname of the listitem
        /// </summary>
        /// <param name="listitem">parent listitem</param>
        /// <param name="header">machine header</param>
        /// <param name="oldvalue">old value</param>
        /// <param name="newvalue">new value</param>
        private void RenameListItem(Model.IListItem listitem, string header, string oldvalue, string newvalue)
        {
            // Walks the whole tree depth first. Every child whose HeaderCaption equals `header`
            // and whose Value equals `oldvalue` gets both its Value and its DisplayName set to
            // `newvalue`, and the recursion still descends into each child, renamed or not.
            if (listitem.ListItems.Count > 0)
            {
                foreach (Model.IListItem li in listitem.ListItems)
                {
                    if (li.HeaderCaption == header && li.Value == oldvalue)
                    {
                        li.Value = newvalue;
                        li.DisplayName = newvalue;
                    }
                    this.RenameListItem(li, header, oldvalue, newvalue);
                }
            }
        }

        /// <summary>
        /// Gets the edit listvalues
        /// </summary>
        /// <param name="header">header</param>
        /// <param name="excludeItems">exclude items</param>
        /// <returns>edit listvalues</returns>
        public List<ListItemEditViewModel> GetEditListItems(string header, List<ListItemEditViewModel> excludeItems)
        {
            //create nonexisting list items
            List<string> nonExisting = new List<string>();
            // Collects each distinct value found under `header` anywhere in the tree. For example,
            // tree values A, B, A, C with an exclude list holding B give A and C.
            this.GetEditListItems(this.Machine.ListItem, header, ref nonExisting);
            foreach (ListItemEditViewModel excludeItem in excludeItems)
            {
                // A single Remove is enough because the collected list holds each value at most
                // once.
                if (nonExisting.Contains(excludeItem.Value))
                    nonExisting.Remove(excludeItem.Value);
            }

            List<ListItemEditViewModel> nonExistingViewModels = new List<ListItemEditViewModel>();
            foreach (string li in nonExisting)
            {
                nonExistingViewModels.Add(new ListItemEditViewModel(li));
            }

            return nonExistingViewModels;
        }

        /// <summary>
        /// Gets the edit listvalues
        /// </summary>
        /// <param name="listitem">parentlist listitem</param>
        /// <param name="header"> header</param>
        public void GetEditListItems(Model.IListItem listitem, string header, ref List<string> retList)
        {
            // Creates the list when the caller passes null. Because it is passed by ref, the
            // caller receives the new list.
            if (retList == null)
                retList = new List<string>();
            if (listitem.ListItems.Count > 0)
            {
                foreach (Model.IListItem li in listitem.ListItems)
                {
                    // The Contains check keeps values distinct across all levels of recursion.
                    if (li.HeaderCaption == header && !retList.Contains(li.Value))
                        retList.Add(li.Value);
                    this.GetEditListItems(li, header, ref retList);
                }
            }
        }

        private void InitializeMachine()
        {
            // Forwards the machine's PropertyChanged to this view model via
            // MachinePropertyChanged.
            this.Machine.PropertyChanged += new PropertyChangedEventHandler(MachinePropertyChanged);
            if (this.Machine.ListItem != null)
            {
                // Items is rebuilt from scratch only when the machine has a root list item;
                // otherwise the existing levels are left in place.
                Items.Clear();
                RefreshItems(this.Machine.ListItem);
            }
        }

        void MachinePropertyChanged(object sender, PropertyChangedEventArgs e)
        {
            // Re-raises the machine's property name unchanged, so only view model properties with
            // the same name (such as FileName) are refreshed by it.
            NotifyPropertyChanged(e.PropertyName);
        }

        public string Manufactuturer
        {
            get
            {
                return Machine.Manufacturer + " " + Properties.Resources.DatabaseBrowser;
            }
        }

        public bool IsDebug
        {
            get { return Machine.IsDebug; }
        }

        public string ImagePath
        {
            get
            {
                // Lowercases the manufacturer and checks it against fixed substrings in order. The
                // first match returns its bundled logo resource path, and no match or an empty
                // manufacturer returns null.
                if (string.IsNullOrEmpty(Machine.Manufacturer))
                    return null;

                if (Machine.Manufacturer.ToLower().Contains("talvevio"))
                {
                    return "/BRIVORIO.EdmDatabaseManager;component/Images\\GF.png";
                }
                if (Machine.Manufacturer.ToLower().Contains("mitsubishi"))
                {
                    return "/BRIVORIO.EdmDatabaseManager;component/Images\\Mitsubishi.png";
                }
                if (Machine.Manufacturer.ToLower().Contains("norrato"))
                {
                    return "/BRIVORIO.EdmDatabaseManager;component/Images\\Norrato.png";
                }
                if (Machine.Manufacturer.ToLower().Contains("selvotro"))
                {
                    return "/BRIVORIO.EdmDatabaseManager;component/Images\\Selvotro.png";
                }
                if (Machine.Manufacturer.ToLower().Contains("fanuc"))
                {
                    return "/BRIVORIO.EdmDatabaseManager;component/Images\\Fanuc.png";
                }
                if (Machine.Manufacturer.ToLower().Contains("dordatra"))
                {
                    return "/BRIVORIO.EdmDatabaseManager;component/Images\\Dordatra.png";
                }
                else
                {
                    return null;
                }
            }
        }

        public string FileName
        {
            get
            {
                return Machine.FileName;
            }
        }

        public bool ShowCutInfo
        {
            get
            {
                // True only when a cut data is selected and it has at least one cut information
                // item.
                if (SelectedCutData == null)
                    return false;
                
                if (SelectedCutData.CutInfoItems == null)
                    return false;
                
                if (SelectedCutData.CutInfoItems.Count == 0)
                    return false;
                
                return true;
            }
        }

        public CutDataViewModel SelectedCutData
        {
            get { return _selectedCutData; }
            set 
            {
                // Null is handled separately because the comparison below calls Equals on the
                // value.
                if (value == null)
                {
                    _selectedCutData = null;
                    NotifyPropertyChanged("SelectedCutData");
                    NotifyPropertyChanged("ShowCutInfo");
                    return;
                }
                if (!value.Equals(this.SelectedCutData))
                {
                    _selectedCutData = value;

                    //fill columns from machine
                    if (_selectedCutData.CutData.CutDataTable.Columns.Count == 0)
                    {
                        foreach (Model.IColumn col in Machine.CutDataColumns)
                        {
                            Model.IColumn column = new Model.Factory.Column(col.Key, col.Caption, col.Visible, col.DataType);
                            _selectedCutData.CutData.CutDataTable.Columns.Add(column);
                        }
                    }
                    

                    NotifyPropertyChanged("SelectedCutData");
                    NotifyPropertyChanged("ShowCutInfo");
                } 
            }
        }

        public void SetDefaults(List<Model.IKeyValuePair> critieria)
        {
            // A null criteria list leaves every selection as it is.
            if (critieria == null) return;

            List<Model.IKeyValuePair> orderedCriterias = new List<Model.IKeyValuePair>();

            bool found;
            // Builds a list that lines up by position with Items: for each level, every criterion
            // whose Key equals that level's HeaderKey is added. A level with no match gets an
            // empty placeholder pair, so that level finds no selection.
            foreach (ListItemViewModel item in Items)
            {
                found = false;
                // The loop variable is the concrete Factory KeyValuePair, so each element of the
                // criteria list must be of that type or the cast fails.
                foreach (Model.Factory.KeyValuePair critiria in critieria)
                {
                    if (item.HeaderKey == critiria.Key)
                    {
                        orderedCriterias.Add(critiria);
                        found = true;
                    }
                }
                if (!found)
                {
                    //add default
                    orderedCriterias.Add(Model.Factory.DefaultFactory.CreateKeyValuePair("", ""));
                }
            }

            // For the level at index i, selects the first child whose ListItem.Value equals the
            // i-th criterion value. The criterion value is cast to string for that comparison.
            for (int i = 0; i < orderedCriterias.Count; i++)
            {
                if (Items.Count > 0 && i-1 <= Items.Count)
                {
                    ListItemViewModel item = Items[i];
                    foreach (ListItemViewModel listitem in item.Items)
                    {
                        if (listitem.ListItem.Value == (string)orderedCriterias[i].Value)
                        {
                            item.SelectedItem = listitem;
                            break;
                        }
                    }
                }
            }
        }

        public Model.IMachine Machine { get; set; }
        public Model.IEdmDatabaseManager EdmDatabaseManager { get; set; }

        /// <summary>
        /// Recursively follows the first child at each depth. Every node sets SelectedCutData, to
        /// null when it has no cut data, so the deepest node reached decides the final selection.
        /// Every node that has children adds one ListItemViewModel level to Items.
        /// </summary>
        public void RefreshItems(Model.IListItem listItem)
        {
            if (listItem != null)
            {
                if (listItem.CutData == null)
                {
                    SelectedCutData = null;
                }
                else
                {
                    SelectedCutData = new CutDataViewModel(this, listItem.CutData);
                    // Overwrites the new cut data's condition list with the currently selected
                    // value of each level already in Items. This relies on each level having a
                    // SelectedItem at that point.
                    SetCutConditions(SelectedCutData.CutData.CutConditions);
                }
            }
            if (listItem.ListItems.Count > 0)
            {
                ListItemViewModel item = new ListItemViewModel(this, listItem, true);
                Items.Add(item);
                RefreshItems(listItem.ListItems[0]);
            }
        }


        /// <summary>
        /// Mutates the given list in place: it is cleared and then refilled with one header/value
        /// pair per level in Items, in level order.
        /// </summary>
        public void SetCutConditions(List<Model.IKeyValuePair> cutConditions)
        {
            cutConditions.Clear();
            foreach (ListItemViewModel item in Items)
            {
                cutConditions.Add(new Model.Factory.KeyValuePair(item.SelectedItem.ListItem.Header, item.SelectedItem.ListItem.Value));
            }
        }

        public ObservableCollection<ListItemViewModel> Items
        {
            // Created lazily, so reading Items never returns null until it is explicitly set to
            // null.
            get { return _items ?? (_items = new ObservableCollection<ListItemViewModel>()); }
            set
            {
                _items = value;
                NotifyPropertyChanged("Items");
            }
        }

        public List<DataUnitItemViewModel> DataUnitList
        {
            get
            {
                // The order is fixed, with Inch at index 0 and Metric at index 1. The DataUnit
                // getter indexes into this list by that order.
                if (_dataUnitList == null)
                {
                    _dataUnitList = new List<DataUnitItemViewModel>();
                    this._dataUnitList.Add(new DataUnitItemViewModel(SystemUnit.Inch));
                    this._dataUnitList.Add(new DataUnitItemViewModel(SystemUnit.Metric));
                }
                return _dataUnitList;
            }
        }

        public DataUnitItemViewModel DataUnit
        {
            get
            {
                // Any unit other than Inch or Metric is shown as the inch entry.
                switch (Machine.DataUnit)
                {
                    case SystemUnit.Inch:
                        return DataUnitList[0];
                    case SystemUnit.Metric:
                        return DataUnitList[1];
                    default:
                        return DataUnitList[0];
                }
            }
            set
            {
                // Raises no notification itself. Any refresh of bound views depends on the machine
                // raising its own change, which MachinePropertyChanged forwards.
                Machine.DataUnit = value.SystemUnit;
            }
        }

        public string ControlAliasCaption
        {
            // In edit mode the label names the alias field; otherwise it shows the plain control
            // label.
            get 
            {
                if (IsEditMode)
                    return Properties.Resources.ControlAlias;
                else
                    return Properties.Resources.Control;
            }
        }

        public bool ControlAliasVisible
        {
            get
            {
                return this.GetVisibility(this.Machine.ControlAlias);
            }
        }
        public string ControlAlias
        {
            get
            {
                // Reading the value also refreshes ControlAliasVisible, so the visibility flag
                // follows the current value without a separate trigger.
                this.NotifyPropertyChanged("ControlAliasVisible");
                return Machine.ControlAlias;
            }
            set
            {
                if (!value.Equals(this.ControlAlias))
                {
                    Machine.ControlAlias = value;
                    this.NotifyPropertyChanged("ControlAlias");
                }
            }
        }
        public bool FileSourceVisible
        {
            get
            {
                return this.GetVisibility(this.Machine.FileSource);
            }
        }
        public string FileSource
        {
            get
            {
                this.NotifyPropertyChanged("FileSourceVisible");
                return Machine.FileSource;
            }
            set
            {
                if (!value.Equals(this.FileSource))
                {
                    Machine.FileSource = value;
                    this.NotifyPropertyChanged("FileSource");
                }
            }
        }
        public bool SourceVisible
        {
            get
            {
                return this.GetVisibility(this.Machine.Source);
            }
        }
        public string Source
        {
            get
            {
                this.NotifyPropertyChanged("SourceVisible");
                return Machine.Source;
            }
            set
            {
                if (!value.Equals(this.Source))
                {
                    Machine.Source = value;
                    this.NotifyPropertyChanged("Source");
                }
            }
        }
        public bool ControlVisible
        {
            get
            {
                // The control field is shown only in edit mode, whatever its content.
                return this.IsEditMode;
            }
        }
        public string Control
        {
            get
            {
                this.NotifyPropertyChanged("ControlVisible");
                return Machine.Control;
            }
            set
            {
                if (!value.Equals(this.Control))
                {
                    Machine.Control = value;
                    this.NotifyPropertyChanged("Control");
                }
            }
        }
        public bool MachineAliasVisible
        {
            get
            {
                return this.IsEditMode;
            }
        }
        public string MachineAlias
        {
            get
            {
                this.NotifyPropertyChanged("MachineAliasVisible");
                // Reading the alias also refreshes MachineName, because outside edit mode
                // MachineName displays the alias.
                this.NotifyPropertyChanged("MachineName");
                return Machine.MachineAlias;
            }
            set
            {
                if (!value.Equals(this.MachineAlias))
                {
                    Machine.MachineAlias = value;
                    this.NotifyPropertyChanged("MachineAlias");
                }
            }
        }
        public string MachineNameCaption
        {
            get
            {
                if (IsEditMode)
                    return Properties.Resources.MachineAlias;
                else
                    return Properties.Resources.MachineName;

            }
        }
        public string MachineName
        {
            get
            {
                // Outside edit mode the alias is displayed in place of the machine name. The
                // setter, however, always writes Machine.MachineName.
                if (!this.IsEditMode)
                {
                    return Machine.MachineAlias;
                }
                return Machine.MachineName;
            }
            set
            {
                if (!value.Equals(this.MachineName))
                {
                    Machine.MachineName = value;
                    this.NotifyPropertyChanged("MachineName");
                }
            }
        }
        public bool FileVersionVisible
        {
            get
            {
                return this.GetVisibility(this.Machine.FileVersion);
            }
        }
        public string FileVersion
        {
            get
            {
                this.NotifyPropertyChanged("FileVersionVisible");
                // A null version is returned as an empty string, so the copied text and bound
                // fields show nothing rather than null.
                if (string.IsNullOrEmpty(Machine.FileVersion))
                    return "";
                else
                    return Machine.FileVersion;
            }
            set
            {
                if (!value.Equals(this.FileVersion))
                {
                    Machine.FileVersion = value;
                    this.NotifyPropertyChanged("FileVersion");
                }
            }

        }


        /// <summary>
        /// Indent unit of five spaces used throughout the clipboard text; nested cell lines use two
        /// of them.
        /// </summary>
        private string Tab()
        {
            return "     ";
        }

        private string GetClipboardText()
        {
            // Builds the plain text that Copy puts on the clipboard. The sections are the file
            // name, the manufacturer, the machine fields, then each selection level with its
            // chosen display name, then the cut information and the cut strategy rows.
            StringBuilder sb = new StringBuilder();
            sb.AppendLine(FileName);
            sb.AppendLine();
            sb.AppendLine(Manufactuturer);
            sb.AppendLine();
            sb.AppendLine(Properties.Resources.SeriesTechnology);
            sb.AppendLine(Tab() + Properties.Resources.MachineName + " " + MachineName);
            sb.AppendLine(Tab() + Properties.Resources.Control + " " + Control);
            sb.AppendLine(Tab() + Properties.Resources.FileSource + " " + FileSource);
            sb.AppendLine(Tab() + Properties.Resources.Source + " " + Source);
            sb.AppendLine(Tab() + Properties.Resources.FileVersion + " " + FileVersion);
            sb.AppendLine(Tab() + Properties.Resources.DataVersion + " " + DataVersion);
            sb.AppendLine(Tab() + Properties.Resources.DataUnit + " " + DataUnit.Caption);
            sb.AppendLine();

            string value;

            if (Items.Any())
            {
                sb.AppendLine(Properties.Resources.WireAndWorkpieceData);
                foreach (ListItemViewModel item in Items)
                {
                    value = "";
                        // A level with no selection still prints its caption, followed by an empty
                        // value.
                        if (item.SelectedItem != null)
                        {
                            value = item.SelectedItem.DisplayName;
                        }
                    sb.AppendLine(Tab() + item.HeaderCaption + " " + value);
                }
                sb.AppendLine();
            }

            if (SelectedCutData != null)
            {
                sb.AppendLine(Properties.Resources.CutInformation);
                foreach (object item in SelectedCutData.CutInfoItems)
                {
                    // Only single-value cut information entries are printed; items of any other
                    // type are skipped.
                    if (item is CutInfoSingleValueViewModel)
                    {
                        CutInfoSingleValueViewModel i = (CutInfoSingleValueViewModel)item;
                        sb.AppendLine(Tab() + i.Caption + " " + i.Value);
                    }
                }

                if (SelectedCutData.Rows.Any())
                {
                    sb.AppendLine();
                    sb.AppendLine(Properties.Resources.CutStrategy);

                    // The rows are taken from the model table, while the section itself is gated
                    // on the view model's row list. Each cell's caption is looked up through its
                    // ColumnIndex in the table's columns.
                    foreach (Model.IRow row in SelectedCutData.CutData.CutDataTable.Rows)
                    {
                        sb.AppendLine(Tab() + row.Caption);
                        foreach (Model.ICell cell in row.Cells)
                        {
                                sb.AppendLine(Tab() + Tab() + SelectedCutData.CutData.CutDataTable.Columns[cell.ColumnIndex].Caption + " " + cell.Value);
                        }
                        sb.AppendLine();
                    }
                }
                sb.AppendLine();
            }


            return sb.ToString();
        }

        public bool DataVersionVisible
        {
            get
            {
                return this.GetVisibility(this.Machine.DataVersion);
            }
        }
        public string DataVersion
        {
            get
            {
                this.NotifyPropertyChanged("DataVersionVisible");
                if (string.IsNullOrEmpty(Machine.DataVersion))
                    return "";
                else
                    return Machine.DataVersion;
            }
            set
            {
                if (!value.Equals(this.DataVersion))
                {
                    Machine.DataVersion = value;
                    this.NotifyPropertyChanged("DataVersion");
                }
            }
        }

        private bool GetVisibility(string val)
        {
            // In edit mode every field is shown so it can be filled in; otherwise a field is shown
            // only when it has a value.
            if (IsEditMode)
                return true;

            return !string.IsNullOrEmpty(val);
        }


        #region commands
        /// <summary>
        /// Gets open file command.
        /// </summary>
        public DelegateCommand OpenFileCmd
        {
            get
            {
                // Each command is created once on first read and reused afterwards. The setter
                // allows it to be replaced.
                if (_openFileCmd == null)
                {
                    _openFileCmd = new DelegateCommand(
                        () => this.OpenFile(),
                        () => OpenFileCanExecute());
                }
                return _openFileCmd;
            }
            set
            {
                _openFileCmd = value;
            }
        }

        /// <summary>
        /// Opens the file
        /// </summary>
        public void OpenFile()
        {
            // Does nothing without a database service. The file dialog starts in the current
            // machine file's folder when that file exists; otherwise it starts from an empty
            // directory.
            if (this.EdmDatabaseManager.EdmDatabaseService != null)
            {
                string file = "";
                string directory = "";
                if (File.Exists(Machine.FileName))
                {
                    directory = Path.GetDirectoryName(Machine.FileName);
                }

                if (this.EdmDatabaseManager.EdmDatabaseService != null)
                {
                    // The service reports success plus the chosen path. The machine is refilled in
                    // place, and its tree is rebuilt into Items, only when the chosen file exists.
                    bool bValue = this.EdmDatabaseManager.EdmDatabaseService.GetMachineFile(directory, out file);
                    if (bValue && File.Exists(file))
                    {
                        this.FillMachineFromXml(file);
                        InitializeMachine();
                    }
                }    
            }
        }

        /// <summary>
        /// Fill the machine from the xml
        /// </summary>
        /// <param name="file">machine file</param>
        private void FillMachineFromXml(string file)
        {
            // Reads the XML into the existing Machine instance. Any exception is shown to the user
            // as an error message and is not rethrown.
            Model.Factory.XmlReader reader = new Model.Factory.XmlReader(this.Machine, this.IsEditMode);
            try
            {
                reader.FillMachineFromXml(file);
            }
            catch (Exception ex)
            {
                Utilities.ShowError(ex.Message);
            }
        }

        /// <summary>
        /// Open file can execute
        /// </summary>
        /// <returns>true</returns>
        public bool OpenFileCanExecute()
        {
            return true;
        }

        /// <summary>
        /// Gets help command.
        /// </summary>
        public DelegateCommand HelpCmd
        {
            get
            {
                if (_helpCmd == null)
                {
                    _helpCmd = new DelegateCommand(
                        () => this.Help(),
                        () => HelpCanExecute());
                }
                return _helpCmd;
            }
            set
            {
                _helpCmd = value;
            }
        }

        /// <summary>
        /// Opens the help
        /// </summary>
        public void Help()
        {
            if (this.EdmDatabaseManager.EdmDatabaseService != null)
            {
                this.EdmDatabaseManager.EdmDatabaseService.ShowHelp(Machine.HelpTopicId);
            }     
        }

        /// <summary>
        /// Help can execute
        /// </summary>
        /// <returns>true</returns>
        public bool HelpCanExecute()
        {
            return true;
        }

        /// <summary>
        /// Gets copy command.
        /// </summary>
        public DelegateCommand CopyCmd
        {
            get
            {
                if (_copyCmd == null)
                {
                    _copyCmd = new DelegateCommand(
                        () => this.Copy(),
                        () => CopyCanExecute());
                }
                return _copyCmd;
            }
            set
            {
                _copyCmd = value;
            }
        }

        /// <summary>
        /// Copies cut informations to clipboard
        /// </summary>
        public void Copy()
        {
            string text = GetClipboardText();
            // The clipboard is cleared first, and then the whole generated text is set as a single
            // string.
            Clipboard.Clear();
            Clipboard.SetText(text);
        }

        /// <summary>
        /// Copy can execute
        /// </summary>
        /// <returns>true</returns>
        public bool CopyCanExecute()
        {
            return true;
        }

        /// <summary>
        /// Gets delete row command.
        /// </summary>
        public DelegateCommand DeleteRowCmd
        {
            get
            {
                if (_deleteRowCmd == null)
                {
                    _deleteRowCmd = new DelegateCommand(
                        () => this.DeleteRow(),
                        () => DeleteRowCanExecute());
                }
                return _deleteRowCmd;
            }
            set
            {
                _deleteRowCmd = value;
            }
        }

        /// <summary>
        /// Deletes a cut data row
        /// </summary>
        public void DeleteRow()
        {
            // Removes the row both from the model table and from the view model's row list,
            // keeping the two in step. DeleteRowCanExecute always returns true, so this null check
            // is what guards the case where no row is selected.
            if (SelectedCutDataRow != null)
            {
                SelectedCutData.CutData.CutDataTable.Rows.Remove(SelectedCutDataRow.Row);
                SelectedCutData.Rows.Remove(SelectedCutDataRow);
            }
        }

        /// <summary>
        /// Delete row can execute
        /// </summary>
        /// <returns>true</returns>
        public bool DeleteRowCanExecute()
        {
            return true;
        }

        /// <summary>
        /// Gets add row command.
        /// </summary>
        public DelegateCommand AddRowCmd
        {
            get
            {
                if (_addRowCmd == null)
                {
                    _addRowCmd = new DelegateCommand(
                        () => this.AddRow(),
                        () => AddRowCanExecute());
                }
                return _addRowCmd;
            }
            set
            {
                _addRowCmd = value;
            }
        }

        /// <summary>
        /// Adds a cut data row
        /// </summary>
        public void AddRow()
        {
            if (SelectedCutData != null)
            {
                // Every new row starts with the key "Key" and the localized new-row caption.
                Model.IRow row = new Model.Factory.Row("Key", Properties.Resources.NewRow);
                string value;
                foreach (Model.IColumn column in SelectedCutData.CutData.CutDataTable.Columns)
                {
                    value = "";
                    // Default cell text per column type: Integer gives "0", Double gives "0.0",
                    // String gives the localized new-value text, and any other type gives "".
                    switch (column.DataType)
                    {
                        case DataType.Integer:
                            value = "0";
                            break;
                        case DataType.Double:
                            value = "0.0";
                            break;
                        case DataType.String:
                            value = Properties.Resources.NewValue;
                            break;
                        default:
                            break;
                    }
                    // Each cell stores its column's position in the table. GetClipboardText later
                    // uses that position to find the column caption.
                    row.Cells.Add(new Model.Factory.Cell(column.Key, value, SelectedCutData.CutData.CutDataTable.Columns.IndexOf(column)));
                }

                RowViewModel newRowViewModel = new RowViewModel(row, SelectedCutData);

                EditRowWindow editRow = new EditRowWindow(newRowViewModel, Properties.Resources.AddNewRow) { Owner = Window };
                bool? bValue = editRow.ShowDialog();
                // The row is added to the table and to the view model only when the dialog returns
                // true. Cancelling or closing discards the row.
                if (bValue.HasValue)
                {
                    if (bValue.Value)
                    {
                        SelectedCutData.CutData.CutDataTable.Rows.Add(row);
                        SelectedCutData.Rows.Add(newRowViewModel);
                    }
                }
            }
        }

        /// <summary>
        /// Add row can execute
        /// </summary>
        /// <returns>true</returns>
        public bool AddRowCanExecute()
        {
            return true;
        }

        /// <summary>
        /// Gets edit row command.
        /// </summary>
        public DelegateCommand EditRowCmd
        {
            get
            {
                if (_editRowCmd == null)
                {
                    _editRowCmd = new DelegateCommand(
                        () => this.EditRow(),
                        () => EditRowCanExecute());
                }
                return _editRowCmd;
            }
            set
            {
                _editRowCmd = value;
            }
        }

        /// <summary>
        /// edit a cut data row
        /// </summary>
        public void EditRow()
        {
            if (SelectedCutDataRow != null)
            {
                // The dialog edits the selected row directly, so its key and caption are saved
                // beforehand.
                string key = SelectedCutDataRow.Key;
                string caption = SelectedCutDataRow.Caption;

                Manager.View.EditRowWindow editRow = new Manager.View.EditRowWindow(SelectedCutDataRow, Properties.Resources.EditRowTitle) { Owner = Window };
                bool? bValue = editRow.ShowDialog();
                if (bValue.HasValue)
                {
                    if (bValue.Value)
                    {
                        return;
                    }
                }
                // Reached for any dialog result other than true, and restores only the key and
                // caption to their values from before the dialog.
                SelectedCutDataRow.Key = key;
                SelectedCutDataRow.Caption = caption;
            }
        }

        /// <summary>
        /// Edit row can execute
        /// </summary>
        /// <returns>true</returns>
        public bool EditRowCanExecute()
        {
            return true;
        }

        /// <summary>
        /// Gets save xml command.
        /// </summary>
        public DelegateCommand SaveXmlCmd
        {
            get
            {
                if (_saveXmlCmd == null)
                {
                    _saveXmlCmd = new DelegateCommand(
                        () => this.SaveXml(),
                        () => SaveXmlCanExecute());
                }
                return _saveXmlCmd;
            }
            set
            {
                _saveXmlCmd = value;
            }
        }

        /// <summary>
        /// Save the cut data settings
        /// </summary>
        public void SaveXml()
        {
            try
            {
                // Writes the machine back to the file it was loaded from. Any exception is shown
                // as an error message and the method returns normally.
                Model.Factory.XmlWriter writer = new Model.Factory.XmlWriter(this.Machine);
                writer.WriteXml(Machine.FileName);
            }
            catch (Exception ex)
            {
                Utilities.ShowError(ex.Message);
            }
        }

        /// <summary>
        /// Save xml can execute
        /// </summary>
        /// <returns>true</returns>
        public bool SaveXmlCanExecute()
        {
            return true;
        }

        #endregion
    }
}
