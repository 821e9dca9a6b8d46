/*
 * Holds one machine file in memory: its DataInfo header values, its data unit, its column and cut
 * info definitions, the root of its criteria tree and the cut data currently selected. The
 * constructor creates an empty root item and sets the language code. When a file name is given, it
 * then lets XmlReader fill this object through its setters. Each string property raises
 * PropertyChanged only when its value changes, by way of Set.
 */
using System.Collections.Generic;
using System.Diagnostics;
using System.Globalization;
using BRIVORIO.Wpf.Common;

namespace BRIVORIO.EdmDatabaseManager.Manager.Model.Factory
{
    /// <summary>
    /// One machine file: what DataInfo says of it, its columns and cut info definitions, and the
    /// tree of criteria (ListItem) down to the cut data. Read on creation from the file, if any.
    /// </summary>
    internal class Machine : ObservableObject, IMachine
    {
        /// <summary>
        /// These start empty rather than null, so the getters return empty strings until something
        /// sets them.
        /// </summary>
        private string _fileVersion = "", _source = "", _control = "", _controlAlias = "", _dataVersion = "";
        private string _machineName = "", _machineAlias = "", _manufacturer = "", _helpTopicId = "";
        private string _fileName = "", _fileSource = "", _imagePath = "";
        /// <summary>
        /// Stays inch until the reader or a caller sets another unit.
        /// </summary>
        private SystemUnit _dataUnit = SystemUnit.Inch;
        private ICutData _selectedCutData;
        private readonly List<IColumn> _cutDataColumns = new List<IColumn>();
        private readonly List<object> _cutInfoDefinitions = new List<object>();

        public Machine(string fileName, int lcid, bool isEditMode)
        {
            ListItem = new ListItem();
            // The translations of the file are looked up under the culture name, e.g. "fr-FR".
            LanguageCode = lcid == 0 ? "en-US" : new CultureInfo(lcid).Name;
            // Runs after ListItem and LanguageCode are set. A null or empty name leaves the
            // machine empty with the defaults above. The edit-mode flag is passed through to the
            // reader unchanged.
            if (!string.IsNullOrEmpty(fileName))
                new XmlReader(this, isEditMode).FillMachineFromXml(fileName);
        }

        /// <summary>
        /// Compares strings by value, so only a real change sets the field and raises
        /// PropertyChanged. The name passed in must match the property's name, or bindings won't
        /// update.
        /// </summary>
        private void Set(ref string field, string value, string name)
        {
            if (field == value) return;
            field = value;
            NotifyPropertyChanged(name);
        }

        public string FileVersion { get { return _fileVersion; } set { Set(ref _fileVersion, value, "FileVersion"); } }
        public string Source { get { return _source; } set { Set(ref _source, value, "Source"); } }
        public string Control { get { return _control; } set { Set(ref _control, value, "Control"); } }
        public string ControlAlias { get { return _controlAlias; } set { Set(ref _controlAlias, value, "ControlAlias"); } }
        public string DataVersion { get { return _dataVersion; } set { Set(ref _dataVersion, value, "DataVersion"); } }
        public string MachineName { get { return _machineName; } set { Set(ref _machineName, value, "MachineName"); } }
        public string MachineAlias { get { return _machineAlias; } set { Set(ref _machineAlias, value, "MachineAlias"); } }
        public string Manufacturer { get { return _manufacturer; } set { Set(ref _manufacturer, value, "Manufacturer"); } }
        public string HelpTopicId { get { return _helpTopicId; } set { Set(ref _helpTopicId, value, "HelpTopicId"); } }
        public string FileName { get { return _fileName; } set { Set(ref _fileName, value, "FileName"); } }
        public string FileSource { get { return _fileSource; } set { Set(ref _fileSource, value, "FileSource"); } }
        public string ImagePath { get { return _imagePath; } set { Set(ref _imagePath, value, "ImagePath"); } }

        public SystemUnit DataUnit
        {
            get { return _dataUnit; }
            set
            {
                if (_dataUnit == value) return;
                _dataUnit = value;
                NotifyPropertyChanged("DataUnit");
            }
        }

        public IListItem ListItem { get; set; }

        public ICutData SelectedCutData
        {
            get { return _selectedCutData; }
            // Unlike the other setters, this one raises PropertyChanged even when the same cut
            // data is set again.
            set
            {
                _selectedCutData = value;
                NotifyPropertyChanged("SelectedCutData");
            }
        }

        public string LanguageCode { get; set; }

        /// <summary>
        /// These lists are created once and never replaced, so callers fill them in place and any
        /// reference they hold stays current.
        /// </summary>
        public List<IColumn> CutDataColumns { get { return _cutDataColumns; } }

        /// <summary>
        /// The reader writes a translation template of the keys it met while a debugger runs.
        /// </summary>
        public bool IsDebug { get { return Debugger.IsAttached; } }

        public List<object> CutInfoDefinitions { get { return _cutInfoDefinitions; } }
    }
}
