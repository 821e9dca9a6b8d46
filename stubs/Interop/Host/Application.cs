// Stand-in for the CAM host's application object: the plain in-memory application that a host
// stand-in program creates and hands to the add-ins. Its licence queries refuse every option.
using System;
using System.Collections.Generic;
using System.IO;
using Esprit;
using EspritConstants;

namespace CamHost
{
    public partial class HostApplication : Application
    {
        private HostDocument document;

        public HostApplication()
        {
            Path = AppDomain.CurrentDomain.BaseDirectory;
            TempDir = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "CamHost") + System.IO.Path.DirectorySeparatorChar;
            Directory.CreateDirectory(TempDir);
            HostConfiguration = new HostConfiguration(this);
            HostProjectManager = new HostProjectManager();
            HostOutputWindow = new HostOutputWindow();
            HostToolBars = new HostToolBars();
            HostMenus = new HostMenus();
            HostAddIn = new HostAddIn();
            document = new HostDocument(this);
        }

        // The folder the program runs from, as the host's install folder.
        public string Path { get; set; }
        public string TempDir { get; set; }
        public int HWND { get; set; }
        public bool Processing { get; set; }
        public int CommandProcessingState { get; set; }

        public HostConfiguration HostConfiguration { get; }
        public Configuration Configuration => HostConfiguration;
        public HostProjectManager HostProjectManager { get; }
        public ProjectManager ProjectManager => HostProjectManager;
        public HostOutputWindow HostOutputWindow { get; }
        public IOutputWindow OutputWindow => HostOutputWindow;
        public HostToolBars HostToolBars { get; }
        public ToolBars ToolBars => HostToolBars;
        public HostMenus HostMenus { get; }
        public EspritMenus.Menus Menus => HostMenus;
        public HostAddIn HostAddIn { get; }
        public EspritCommands.AddIn AddIn => HostAddIn;

        // The active document; a new application starts with an empty one.
        public HostDocument HostDocument
        {
            get => document;
            set => document = value;
        }

        public Document Document => document;

        // The host's licence check: no option is valid or licensed here.
        public bool OptionIsValid(int OptionNumber)
        {
            return false;
        }

        public bool OptionLicensed(int OptionNumber)
        {
            return false;
        }

        public void New(object TemplateFileName)
        {
            document?.Close();
            document = new HostDocument(this);
            AfterNewDocumentOpen?.Invoke();
        }

        // Opens a document: it starts empty with that file name, and the host stand-in program
        // fills it from its file (Loading).
        public Document Open(string FileName, object Val)
        {
            document?.Close();
            document = new HostDocument(this) { FileName = FileName };
            Loading?.Invoke(document, FileName);
            AfterDocumentOpen?.Invoke(FileName);
            return document;
        }

        // A command by its ID, or an add-in's command by the name it was registered under (an unknown
        // name runs nothing).
        public void RunCommand(object Command)
        {
            int id = Command is string name && !int.TryParse(name, out _) ? HostAddIn.CommandIdOf(name) : Convert.ToInt32(Command);
            if (id == 0)
                return;
            bool cancel = false;
            BeforeCommandRun?.Invoke(id, 0, ref cancel);
            if (cancel)
                return;
            HostAddIn.Run(id);
            AfterCommandRun?.Invoke(id, 0);
        }

        public void RecalcLayout()
        {
        }

        public void EnableServerBusyDialog(bool newVal)
        {
        }

        public void Quit()
        {
            BeforeQuit?.Invoke();
            document?.Close();
        }

        public event _IApplicationEvents_AfterCommandRunEventHandler AfterCommandRun;
        public event _IApplicationEvents_BeforeQuitEventHandler BeforeQuit;
        public event _IApplicationEvents_BeforeCommandRunEventHandler BeforeCommandRun;
        public event _IApplicationEvents_AfterDocumentOpenEventHandler AfterDocumentOpen;
        public event _IApplicationEvents_AfterNewDocumentOpenEventHandler AfterNewDocumentOpen;
        public event _IApplicationEvents_AfterTemplateOpenEventHandler AfterTemplateOpen;
        public event _IApplicationEvents_AfterDocumentCloseEventHandler AfterDocumentClose;
        public event _IApplicationEvents_OnErrorEventHandler OnError;
        public event _IApplicationEvents_OnMessageBoxEventHandler OnMessageBox;
        public event _IApplicationEvents_BeforePromptDisplayedEventHandler BeforePromptDisplayed;
        public event _IApplicationEvents_BeforeHelpDisplayedEventHandler BeforeHelpDisplayed;
        public event _IApplicationEvents_BeforeToolTipDisplayedEventHandler BeforeToolTipDisplayed;
        public event _IApplicationEvents_AfterToolBarResetEventHandler AfterToolBarReset;

        internal void RaiseAfterDocumentClose()
        {
            AfterDocumentClose?.Invoke();
        }
    }

    // The application's settings: language, unit, file folders. The folders lie under the
    // install folder's Data folder unless set otherwise, with no trailing separator.
    public partial class HostConfiguration : Configuration
    {
        private readonly HostApplication application;
        private readonly Dictionary<espFileType, string> folders = new Dictionary<espFileType, string>();

        public HostConfiguration(HostApplication application)
        {
            this.application = application;
            SystemUnit = espUnitType.espMetric;
            Language = espLanguage.espLanguageEnglish;
        }

        public espLanguage Language { get; set; }
        public espUnitType SystemUnit { get; set; }

        public string GetFileDirectory(espFileType FileType, object FileLocationType)
        {
            if (folders.TryGetValue(FileType, out var folder))
                return folder;
            // The NC editor that the host installs beside itself: the suite's NC editor program.
            if (FileType == espFileType.espFileTypeNCEditor)
                return System.IO.Path.Combine(application.Path, "BRIVORIO.NCEdit.exe");
            return System.IO.Path.Combine(application.Path, "Data", FileType.ToString().Replace("espFileType", "").Replace("esp", ""));
        }

        public void SetFileDirectory(espFileType FileType, string DirectoryPath)
        {
            folders[FileType] = DirectoryPath;
        }

        public void SaveAsUserDefault()
        {
        }
    }
}
