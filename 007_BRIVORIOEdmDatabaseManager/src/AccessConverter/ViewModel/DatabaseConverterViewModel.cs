/*
 * Drives the database converter window. Choosing an existing .mdb file guesses the manufacturer
 * from keywords in its path, builds that manufacturer's Machines collection from the file and
 * lists each machine as a checkable item. Convert validates the file, the folder and the machine
 * selection, then sets Processing and starts a background task. That task populates each checked
 * machine and writes it as XML into the output folder, using the chosen data and output units. The
 * task reads MachinesObj, Machines, the selected units and OutputFolder as the UI left them, and
 * reports back only through Processing and an error message.
 */
using System;
using System.Collections.ObjectModel;
using System.IO;
using System.Runtime.CompilerServices;
using System.Threading.Tasks;
using System.Windows;
using BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers;
using BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.DalvoVia;
using BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Selvotro;
using BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Mitsubishi;
using BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Norrato;
using BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Dordatra;
using BRIVORIO.EdmDatabaseManager.Properties;
using BRIVORIO.Wpf.Commands;
using BRIVORIO.Wpf.Common;
using Microsoft.Win32;
using TalvevioMachines = BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.DalvoVia.Machines;
using SelvotroMachines = BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Selvotro.Machines;
using MitsubishiMachines = BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Mitsubishi.Machines;
using NorratoMachines = BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Norrato.Machines;
using DordatraMachines = BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Dordatra.Machines;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.ViewModel
{
    public class DatabaseConverterViewModel : ObservableObject
    {
        /// <summary>
        /// Items the view lists for checking; rebuilt from MachinesObj each time an existing file
        /// is loaded.
        /// </summary>
        private ObservableCollection<MachineItemViewModel> _machines;

        private string _processingText;

        private bool _processing;

        private string _outputFolder;

        private string _fileName;

        private ObservableCollection<UnitItemViewModel> _units;

        private ObservableCollection<ManufacturerItemViewModel> _manufacturers;

        /// <summary>
        /// Written both by the public setter, which resets the file, and directly by FileName's
        /// setter, which must not trigger that reset.
        /// </summary>
        private ManufacturerItemViewModel _selectedManufacturer;

        /// <summary>
        /// Each command field is created on first read of its property and can be replaced through
        /// that property's setter.
        /// </summary>
        private DelegateCommand _showHelpCmd;

        private DelegateCommand _convertCmd;

        private DelegateCommand _setFileCmd;

        private DelegateCommand _setFolderCmd;

        public ObservableCollection<MachineItemViewModel> Machines
        {
            get
            {
                return this._machines ?? (this._machines = new ObservableCollection<MachineItemViewModel>());
            }

            set
            {
                // The incoming collection must not be null, since Equals is called on it.
                // Collections compare by reference, so assigning the same instance raises no
                // notification.
                if (!value.Equals(this.Machines))
                {
                    this._machines = value;
                    this.NotifyPropertyChanged("Machines");
                }
            }
        }

        /// <summary>
        /// Holds whichever manufacturer's Machines collection FileName's setter built; each
        /// conversion worker casts it back to a concrete type. Changing the manufacturer does not
        /// reset it. It does empty FileName, though, so Convert stops at its file check until a new
        /// file is loaded.
        /// </summary>
        public object MachinesObj { get; set; }

        public string ProcessingText
        {
            get
            {
                return this._processingText;
            }

            set
            {
                if (!value.Equals(this.ProcessingText))
                {
                    this._processingText = value;
                    this.NotifyPropertyChanged("ProcessingText");
                }
            }
        }

        public bool Processing
        {
            get
            {
                return this._processing;
            }

            set
            {
                // CanConvert is computed from Processing, so both notifications are raised. The
                // workers set this from a thread-pool thread.
                if (!value.Equals(this.Processing))
                {
                    this._processing = value;
                    this.NotifyPropertyChanged("Processing");
                    this.NotifyPropertyChanged("CanConvert");
                }
            }
        }

        public string OutputFolder
        {
            get
            {
                return this._outputFolder;
            }

            set
            {
                // Also raises CanConvert, which requires a non-empty folder.
                if (!value.Equals(this.OutputFolder))
                {
                    this._outputFolder = value;
                    this.NotifyPropertyChanged("OutputFolder");
                    this.NotifyPropertyChanged("CanConvert");
                }
            }
        }

        public string FileName
        {
            get
            {
                return this._fileName;
            }

            set
            {
                // Any change raises CanConvert. Only an existing file goes on to detection and
                // loading below.
                if (!value.Equals(this.FileName))
                {
                    this._fileName = value;
                    this.NotifyPropertyChanged("FileName");
                    this.NotifyPropertyChanged("CanConvert");
                    // The empty string written by the SelectedManufacturer setter fails this
                    // check, so it never reloads anything.
                    if (File.Exists(this._fileName))
                    {
                        // Matching is by lower-cased substring of the whole path, and the checks
                        // run in order with later matches overwriting earlier ones. A path
                        // containing both "fenrilia" and "dordatra" is treated as Dordatra, and any path
                        // containing "norrato" selects Norrato unless a later check also matches.
                        Manufacturer manufacturer = Manufacturer.Unknown;
                        if (this.FileName.ToLower().Contains("fenrilia"))
                        {
                            manufacturer = Manufacturer.Mitsubishi;
                        }

                        if (this.FileName.ToLower().Contains("selvotro"))
                        {
                            manufacturer = Manufacturer.Selvotro;
                        }

                        if (this.FileName.ToLower().Contains("norrato"))
                        {
                            manufacturer = Manufacturer.NorratoArion;
                        }

                        if (this.FileName.ToLower().Contains("talvevio"))
                        {
                            manufacturer = Manufacturer.DalvoVia;
                        }

                        if (this.FileName.ToLower().Contains("dordatra"))
                        {
                            manufacturer = Manufacturer.Dordatra;
                        }

                        // With no keyword match, the user's current selection is kept. The field
                        // is written directly rather than through SelectedManufacturer, because
                        // that setter would set FileName to an empty string and clear Machines in
                        // the middle of loading this file.
                        if (manufacturer != Manufacturer.Unknown)
                        {
                            foreach (ManufacturerItemViewModel item in this.Manufacturers)
                            {
                                if (item.Manufacturer == manufacturer)
                                {
                                    this._selectedManufacturer = item;
                                    this.NotifyPropertyChanged("SelectedManufacturer");
                                    break;
                                }
                            }
                        }

                        // The output folder defaults to the directory part of the chosen file's
                        // path, but only when no folder has been chosen yet.
                        if (string.IsNullOrEmpty(this.OutputFolder))
                        {
                            this.OutputFolder = Path.GetDirectoryName(this._fileName);
                        }

                        // Loading follows the selection as it stands after detection, so a path
                        // without a keyword loads with the manufacturer the user picked. If that
                        // is Unknown, no case runs, and Machines and MachinesObj keep their
                        // previous contents.
                        switch (this.SelectedManufacturer.Manufacturer)
                        {
                            case Manufacturer.DalvoVia:
                                // Each case clears the list, builds that manufacturer's Machines
                                // from the file path and wraps every enumerated BaseMachine in a
                                // MachineItemViewModel. When reached from SetFile, this runs on
                                // the thread that showed the dialog.
                                this.Machines.Clear();
                                // The Machines constructor receives only the path. An exception
                                // there propagates out of the FileName setter and leaves the list
                                // cleared.
                                this.MachinesObj = new TalvevioMachines(this.FileName);

                                foreach (BaseMachine machine in (TalvevioMachines)this.MachinesObj)
                                {
                                    this.Machines.Add(new MachineItemViewModel(machine));
                                }

                                break;
                            case Manufacturer.Selvotro:
                                this.Machines.Clear();
                                this.MachinesObj = new SelvotroMachines(this.FileName);

                                foreach (BaseMachine machine in (SelvotroMachines)this.MachinesObj)
                                {
                                    this.Machines.Add(new MachineItemViewModel(machine));
                                }

                                break;
                            case Manufacturer.Mitsubishi:
                                this.Machines.Clear();
                                this.MachinesObj = new MitsubishiMachines(this.FileName);
                                foreach (BaseMachine machine in (MitsubishiMachines)this.MachinesObj)
                                {
                                    this.Machines.Add(new MachineItemViewModel(machine));
                                }

                                break;
                            case Manufacturer.NorratoArion:
                                this.Machines.Clear();
                                this.MachinesObj = new NorratoMachines(this.FileName);
                                foreach (BaseMachine machine in (NorratoMachines)this.MachinesObj)
                                {
                                    this.Machines.Add(new MachineItemViewModel(machine));
                                }

                                break;
                            case Manufacturer.Dordatra:
                                this.Machines.Clear();
                                this.MachinesObj = new DordatraMachines(this.FileName);

                                foreach (BaseMachine machine in (DordatraMachines)this.MachinesObj)
                                {
                                    this.Machines.Add(new MachineItemViewModel(machine));
                                }

                                break;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Built once, with Inch first and Metric second, and the first read selects Inch as both
        /// data and output unit. SelectedDataUnit and SelectedOutputUnit are assigned nowhere else
        /// in this class, so they read as null until Units has been read.
        /// </summary>
        public ObservableCollection<UnitItemViewModel> Units
        {
            get
            {
                if (this._units == null)
                {
                    this._units = new ObservableCollection<UnitItemViewModel>();
                    this._units.Add(new UnitItemViewModel(SystemUnit.Inch));
                    this._units.Add(new UnitItemViewModel(SystemUnit.Metric));
                    this.SelectedDataUnit = this._units[0];
                    this.SelectedOutputUnit = this._units[0];
                }

                return this._units;
            }
        }

        public ObservableCollection<ManufacturerItemViewModel> Manufacturers
        {
            get
            {
                if (this._manufacturers == null)
                {
                    this._manufacturers = new ObservableCollection<ManufacturerItemViewModel>();
                    // Adds one item per value of Manufacturer, in the enum's declaration order.
                    foreach (var enumType in Enum.GetValues(typeof(Manufacturer)))
                    {
                        this._manufacturers.Add(new ManufacturerItemViewModel((Manufacturer)enumType));
                    }

                    // Selecting through the property setter also runs its reset, so the first read
                    // of Manufacturers sets FileName to an empty string and clears Machines.
                    this.SelectedManufacturer = this._manufacturers[0];
                }

                return this._manufacturers;
            }
        }

        public UnitItemViewModel SelectedDataUnit { get; set; }

        public UnitItemViewModel SelectedOutputUnit { get; set; }

        public ManufacturerItemViewModel SelectedManufacturer
        {
            get
            {
                return this._selectedManufacturer;
            }

            set
            {
                // The value must be non-null. Switching manufacturers empties FileName and
                // Machines, so a list loaded for another manufacturer is not kept. The empty name
                // then fails File.Exists, so nothing reloads.
                if (!value.Equals(this.SelectedManufacturer))
                {
                    this._selectedManufacturer = value;
                    this.NotifyPropertyChanged("SelectedManufacturer");
                    this.FileName = "";
                    this.Machines.Clear();
                }
            }
        }

        /// <summary>
        /// True only when no run is active and both paths are non-empty. Whether the file and
        /// folder exist is checked later by Convert.
        /// </summary>
        public bool CanConvert
        {
            get
            {
                if (this.Processing)
                {
                    return false;
                }

                return (!string.IsNullOrEmpty(this.FileName)) && (!string.IsNullOrEmpty(this.OutputFolder));
            }
        }

        public DelegateCommand ShowHelpCmd
        {
            get
            {
                if (ReferenceEquals(this._showHelpCmd, null))
                {
                    this._showHelpCmd = new DelegateCommand(this.ShowHelp, this.ShowHelpCanExecute);
                }

                return this._showHelpCmd;
            }

            set
            {
                this._showHelpCmd = value;
            }
        }

        public void ShowHelp()
        {
        }

        public bool ShowHelpCanExecute()
        {
            return true;
        }

        public DelegateCommand ConvertCmd
        {
            get
            {
                if (ReferenceEquals(this._convertCmd, null))
                {
                    // ConvertCanExecute always returns true, so readiness is expressed by
                    // CanConvert and checked again inside Convert.
                    this._convertCmd = new DelegateCommand(this.Convert, this.ConvertCanExecute);
                }

                return this._convertCmd;
            }

            set
            {
                this._convertCmd = value;
            }
        }

        /// <summary>
        /// Validates in order: the database file exists, the output folder exists, and at least one
        /// machine is checked. The first failure shows its message and returns with Processing
        /// unchanged.
        /// </summary>
        public void Convert()
        {
            if (!File.Exists(this.FileName))
            {
                Feedback.ShowError(Resources.Error_InvalidDatabaseFileDoesNotExist);
                return;
            }

            if (!Directory.Exists(this.OutputFolder))
            {
                Feedback.ShowError(Resources.Error_InvalidOutputFolderDoesNotExist);
                return;
            }

            // One checked machine is enough; the loop stops at the first one it finds.
            bool hasMachineSelected = false;
            foreach (MachineItemViewModel machine in this.Machines)
            {
                if (machine.Checked)
                {
                    hasMachineSelected = true;
                    break;
                }
            }

            if (!hasMachineSelected)
            {
                Feedback.ShowError(Resources.Error_NoMachinesSelected);
                return;
            }

            // Processing is raised before the task starts, so CanConvert turns false at once and
            // stays false until the worker clears it.
            this.Processing = true;
            this.ProcessingText = "Processing Please Wait";

            // StartNew queues the worker on the thread pool, and Convert returns without waiting.
            // An Unknown selection reaches default and throws on the calling thread, after
            // Processing has already been set.
            switch (this.SelectedManufacturer.Manufacturer)
            {
                case Manufacturer.DalvoVia:
                    {
                        Task.Factory.StartNew(this.ConvertTalvevioMachine);
                        break;
                    }

                case Manufacturer.Selvotro:
                    {
                        Task.Factory.StartNew(this.ConvertSelvotroMachine);
                        break;
                    }

                case Manufacturer.Mitsubishi:
                    {
                        Task.Factory.StartNew(this.ConvertFenriliaMachine);
                        break;
                    }

                case Manufacturer.NorratoArion:
                    {
                        Task.Factory.StartNew(this.ConvertNorratoMachine);
                        break;
                    }

                case Manufacturer.Dordatra:
                    {
                        Task.Factory.StartNew(this.ConvertDordatraMachine);
                        break;
                    }

                default:
                    throw new ArgumentOutOfRangeException();
            }
        }

        /// <summary>
        /// Runs on the background task. It copies the chosen units onto the machine collection,
        /// then, for each checked machine, populates its data and writes it through the Dordatra
        /// XmlWriter into OutputFolder. An exception ends the loop at that machine, and anything
        /// already written stays written. The exception text is shown before Processing is cleared.
        /// </summary>
        private void ConvertDordatraMachine()
        {
            this.Processing = true;
            try
            {
                DordatraMachines machines = (DordatraMachines)this.MachinesObj;
                // An explicit cast of null gives null, so a missing collection only skips the unit
                // copy. A collection of another type throws InvalidCastException, which the catch
                // reports.
                if (machines != null)
                {
                    // The units go onto the collection here and are also passed into every
                    // WriteXml call below.
                    machines.OutputUnit = this.SelectedOutputUnit.Unit;
                    machines.DataUnit = this.SelectedDataUnit.Unit;
                }

                BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Dordatra.XmlWriter converter =
                    new BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Dordatra.XmlWriter();
                foreach (MachineItemViewModel machine in this.Machines)
                {
                    // PopulateMachine runs before WriteXml so the writer receives the machine's
                    // loaded data. Both calls work on the same machine instance.
                    if (machine.Checked)
                    {
                        ((BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Dordatra.Machine)machine.Machine).PopulateMachine();
                        converter.WriteXml(
                            this.SelectedOutputUnit.Unit,
                            this.SelectedDataUnit.Unit,
                            (BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Dordatra.Machine)machine.Machine,
                            this.OutputFolder);
                    }
                }
            }
            catch (Exception ex)
            {
                // Clearing here and again after the catch has no further effect. The second
                // assignment equals the current value, so the setter raises nothing.
                this.Processing = false;
                Feedback.ShowError(Utilities.GetExceptionString(ex));
            }

            this.Processing = false;
        }

        /// <summary>
        /// Follows the same steps as the Dordatra run: set the units, then populate and write each
        /// checked machine, stopping at the first failure.
        /// </summary>
        private void ConvertNorratoMachine()
        {
            this.Processing = true;
            try
            {
                MitsubishiMachines machines = (MitsubishiMachines)this.MachinesObj;
                if (machines != null)
                {
                    machines.OutputUnit = this.SelectedOutputUnit.Unit;
                    machines.DataUnit = this.SelectedDataUnit.Unit;
                }

                BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Mitsubishi.XmlWriter converter =
                    new BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Mitsubishi.XmlWriter();

                foreach (MachineItemViewModel machine in this.Machines)
                {
                    if (machine.Checked)
                    {
                        ((BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Mitsubishi.Machine)machine.Machine).PopulateMachine();
                        converter.WriteXml(
                            this.SelectedOutputUnit.Unit,
                            this.SelectedDataUnit.Unit,
                            (BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Mitsubishi.Machine)machine.Machine,
                            this.OutputFolder);
                    }
                }
            }
            catch (Exception ex)
            {
                this.Processing = false;
                Feedback.ShowError(Utilities.GetExceptionString(ex));
            }

            this.Processing = false;
        }

        /// <summary>
        /// Follows the same steps as the Dordatra run, using the Mitsubishi reader and writer.
        /// </summary>
        private void ConvertFenriliaMachine()
        {
            // Selected when the path contains the fenrilia keyword, which maps to
            // Manufacturer.Mitsubishi.
            this.Processing = true;
            try
            {
                BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Mitsubishi.Machines machines =
                    (BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Mitsubishi.Machines)this.MachinesObj;
                if (machines != null)
                {
                    machines.OutputUnit = this.SelectedOutputUnit.Unit;
                    machines.DataUnit = this.SelectedDataUnit.Unit;
                }

                BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Mitsubishi.XmlWriter converter =
                    new BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Mitsubishi.XmlWriter();
                foreach (MachineItemViewModel machine in this.Machines)
                {
                    if (machine.Checked)
                    {
                        ((BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Mitsubishi.Machine)machine.Machine).PopulateMachine();
                        converter.WriteXml(
                            this.SelectedOutputUnit.Unit,
                            this.SelectedDataUnit.Unit,
                            (BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Mitsubishi.Machine)machine.Machine,
                            this.OutputFolder);
                    }
                }
            }
            catch (Exception ex)
            {
                this.Processing = false;
                Feedback.ShowError(Utilities.GetExceptionString(ex));
            }

            this.Processing = false;
        }

        /// <summary>
        /// Follows the same steps as the Dordatra run, using the Selvotro reader and writer.
        /// </summary>
        private void ConvertSelvotroMachine()
        {
            this.Processing = true;
            try
            {
                BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Selvotro.Machines machines = (BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Selvotro.Machines)this.MachinesObj;
                if (machines != null)
                {
                    machines.OutputUnit = this.SelectedOutputUnit.Unit;
                    machines.DataUnit = this.SelectedDataUnit.Unit;
                }

                BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Selvotro.XmlWriter converter =
                    new BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Selvotro.XmlWriter();
                foreach (MachineItemViewModel machine in this.Machines)
                {
                    if (machine.Checked)
                    {
                        ((BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Selvotro.Machine)machine.Machine).PopulateMachine();
                        converter.WriteXml(
                            this.SelectedOutputUnit.Unit,
                            this.SelectedDataUnit.Unit,
                            (BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Selvotro.Machine)machine.Machine,
                            this.OutputFolder);
                    }
                }
            }
            catch (Exception ex)
            {
                this.Processing = false;
                Feedback.ShowError(Utilities.GetExceptionString(ex));
            }

            this.Processing = false;
        }

        /// <summary>
        /// Follows the same steps as the Dordatra run, using the DalvoVia reader and writer.
        /// </summary>
        private void ConvertTalvevioMachine()
        {
            this.Processing = true;
            try
            {
                BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.DalvoVia.Machines machines = (BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.DalvoVia.Machines)this.MachinesObj;
                if (machines != null)
                {
                    machines.OutputUnit = this.SelectedOutputUnit.Unit;
                    machines.DataUnit = this.SelectedDataUnit.Unit;
                }

                BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.DalvoVia.XmlWriter converter =
                         new BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.DalvoVia.XmlWriter();
                foreach (MachineItemViewModel machine in this.Machines)
                {
                    if (machine.Checked)
                    {
                        // The cast is done once, and the same instance is populated and then
                        // written.
                        BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.DalvoVia.Machine m = (BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.DalvoVia.Machine)machine.Machine;
                        m.PopulateMachine();
                        converter.WriteXml(
                            this.SelectedOutputUnit.Unit,
                            this.SelectedDataUnit.Unit,
                            m,
                            this.OutputFolder);
                    }
                }
            }
            catch (Exception ex)
            {
                this.Processing = false;
                Feedback.ShowError(Utilities.GetExceptionString(ex));
            }

            this.Processing = false;
        }

        public bool ConvertCanExecute()
        {
            return true;
        }

        public DelegateCommand SetFileCmd
        {
            get
            {
                if (ReferenceEquals(this._setFileCmd, null))
                {
                    this._setFileCmd = new DelegateCommand(this.SetFile, this.SetFileCanExecute);
                }

                return this._setFileCmd;
            }

            set
            {
                this._setFileCmd = value;
            }
        }

        /// <summary>
        /// The filter limits the dialog to .mdb files. ShowDialog returns a nullable bool that is
        /// cast directly. Only an accepted selection assigns FileName, which detects the
        /// manufacturer and loads the machines before this method returns.
        /// </summary>
        public void SetFile()
        {
            OpenFileDialog dialog = new OpenFileDialog();
            dialog.Filter = Resources.AccesFilesFilter + " (*.mdb)|*.mdb";

            bool result = (bool)dialog.ShowDialog();
            if (result)
            {
                this.FileName = dialog.FileName;
            }
        }

        public bool SetFileCanExecute()
        {
            return true;
        }

        public DelegateCommand SetFolderCmd
        {
            get
            {
                if (ReferenceEquals(this._setFolderCmd, null))
                {
                    this._setFolderCmd = new DelegateCommand(this.SetFolder, this.SetFolderCanExecute);
                }

                return this._setFolderCmd;
            }

            set
            {
                this._setFolderCmd = value;
            }
        }

        /// <summary>
        /// Only an OK result updates OutputFolder; a cancelled dialog leaves the previous folder in
        /// place. The dialog is disposed after use because it is a WinForms component.
        /// </summary>
        public void SetFolder()
        {
            System.Windows.Forms.FolderBrowserDialog folderBrowserDialog = new System.Windows.Forms.FolderBrowserDialog();
            System.Windows.Forms.DialogResult result = folderBrowserDialog.ShowDialog();
            if (result == System.Windows.Forms.DialogResult.OK)
            {
                this.OutputFolder = folderBrowserDialog.SelectedPath;
            }

            folderBrowserDialog.Dispose();
            folderBrowserDialog = null;
        }

        public bool SetFolderCanExecute()
        {
            return true;
        }
    }
}
