// Stand-in for the CAM host's API: the managed classes behind the coclasses that the parts create
// with New (there is no COM under Mono).
using System;
using System.Collections;
using System.Collections.Generic;

namespace ValvaFen
{
    public partial class TechnologyUtilityClass
    {
        public event _ITechnologyUtilityEvents_OnGetToolsEventHandler OnGetTools;
        public event _ITechnologyUtilityEvents_OnGetMaterialsEventHandler OnGetMaterials;
        public event _ITechnologyUtilityEvents_OnGetTurretsEventHandler OnGetTurrets;
        public event _ITechnologyUtilityEvents_OnGetStationsEventHandler OnGetStations;
        public event _ITechnologyUtilityEvents_OnGetSpindlesEventHandler OnGetSpindles;
        public event _ITechnologyUtilityEvents_OnGetNumberOfHeadEventHandler OnGetNumberOfHead;
        public event _ITechnologyUtilityEvents_OnPageMenuEventHandler OnPageMenu;
        public event _ITechnologyUtilityEvents_OnGetUnitEventHandler OnGetUnit;
        public event _ITechnologyUtilityEvents_OnItemMenuEventHandler OnItemMenu;
        public event _ITechnologyUtilityEvents_OnGetTypeOfCutsEventHandler OnGetTypeOfCuts;
        public event _ITechnologyUtilityEvents_OnGetDefaultsEventHandler OnGetDefaults;
        public event _ITechnologyUtilityEvents_OnEditEventHandler OnEdit;
        public event _ITechnologyUtilityEvents_OnShutdownEventHandler OnShutdown;
        public event _ITechnologyUtilityEvents_OnConfigEventHandler OnConfig;
        public event _ITechnologyUtilityEvents_OnExpressionBuilderEventHandler OnExpressionBuilder;
        public event _ITechnologyUtilityEvents_OnFileDirectoryEventHandler OnFileDirectory;
        public event _ITechnologyUtilityEvents_OnExpressionDebugEventHandler OnExpressionDebug;
        public event _ITechnologyUtilityEvents_AfterOpenTechnologyFileEventHandler AfterOpenTechnologyFile;
        public event _ITechnologyUtilityEvents_OnGetSteadyRestsEventHandler OnGetSteadyRests;
        public event _ITechnologyUtilityEvents_OnGetDefaultCaptionsEventHandler OnGetDefaultCaptions;
        public event _ITechnologyUtilityEvents_OnGetMachineModeEventHandler OnGetMachineMode;
        public event _ITechnologyUtilityEvents_OnBeforeRebuildEventHandler OnBeforeRebuild;
        public event _ITechnologyUtilityEvents_OnFeedSpeedEventHandler OnFeedSpeed;
        public event _ITechnologyUtilityEvents_OnFormatValueEventHandler OnFormatValue;
        public event _ITechnologyUtilityEvents_OnInitializeCompleteEventHandler OnInitializeComplete;
        public event _ITechnologyUtilityEvents_OnConfigEventHandler ib_OnConfig;
        public event _ITechnologyUtilityEvents_OnEditEventHandler ib_OnEdit;
        public event _ITechnologyUtilityEvents_OnExpressionBuilderEventHandler ib_OnExpressionBuilder;
        public event _ITechnologyUtilityEvents_OnExpressionDebugEventHandler ib_OnExpressionDebug;
        public event _ITechnologyUtilityEvents_OnGetDefaultsEventHandler ib_OnGetDefaults;
        public event _ITechnologyUtilityEvents_OnGetMaterialsEventHandler ib_OnGetMaterials;
        public event _ITechnologyUtilityEvents_OnGetStationsEventHandler ib_OnGetStations;
        public event _ITechnologyUtilityEvents_OnGetTurretsEventHandler ib_OnGetTurrets;
        public event _ITechnologyUtilityEvents_OnGetTypeOfCutsEventHandler ib_OnGetTypeOfCuts;
        public event _ITechnologyUtilityEvents_OnItemMenuEventHandler ib_OnItemMenu;
        public event _ITechnologyUtilityEvents_OnPageMenuEventHandler ib_OnPageMenu;
    }

    // A pocketing technology, as the technology page creates one directly.
    public class TechMillPocket2Class : TechnologyClass
    {
        public TechMillPocket2Class() : base(EspritConstants.espTechnologyType.espTechMillPocket2, EspritConstants.espUnitType.espMetric)
        {
            Defaults(EspritConstants.espUnitType.espMetric);
        }
    }
}

namespace EspritTools
{
    // The document's tools: technologies that are tools, by tool ID or position.
    public partial class ToolsClass : CamHost.HostCollection<ValvaFen.ITechnology>, Tools
    {
        public object this[object Index] => Get(Index);

        protected override bool Matches(ValvaFen.ITechnology item, string key)
        {
            return item is ValvaFen.Tool t && string.Equals(t.ToolID, key, StringComparison.OrdinalIgnoreCase);
        }

        public void Add(object Tool)
        {
            var t = (ValvaFen.ITechnology)Tool;
            AddItem(t);
            OnCreate?.Invoke(t);
        }

        public override void Remove(object Index)
        {
            var t = Get(Index);
            base.Remove(Index);
            OnDelete?.Invoke(t);
        }

        // Puts the tools in the order given; tools not named keep their order after them.
        public void Reorder(object Tools)
        {
            var order = new List<ValvaFen.ITechnology>();
            foreach (var o in (IEnumerable)Tools)
                order.Add(o as ValvaFen.ITechnology ?? Get(o));
            foreach (var t in Items)
                if (!order.Contains(t))
                    order.Add(t);
            Items.Clear();
            Items.AddRange(order);
            OnReorder?.Invoke();
        }

        // A tool changed: its ID before the change, the CL code changed (0 for several).
        public void RaiseModify(string OldName, int CLCode, object Tool)
        {
            OnModify?.Invoke(OldName, CLCode, Tool);
        }

        public event _IToolEvents_OnCreateEventHandler OnCreate;
        public event _IToolEvents_OnModifyEventHandler OnModify;
        public event _IToolEvents_OnDeleteEventHandler OnDelete;
        public event _IToolEvents_OnReorderEventHandler OnReorder;
    }
}

namespace EspritImages
{
    // The host's icons: blank pictures here.
    public partial class EspImagesClass : EspImages
    {
        public stdole.IPictureDisp Icon(espIconId IconId, bool IsDirty, int Size)
        {
            // IconId and IsDirty are ignored here: every call returns a new blank picture built
            // from Size for both sides. The host's icon service, as the class comment above notes,
            // gives a real icon.
            return new CamHost.HostPicture(Size, Size, true);
        }
    }
}

namespace EspritStrings
{
    // The host's display strings of enumeration values: the member's name, in the language asked
    // for; the stand-in has only its English names.
    public partial class EspStringsClass : EspStrings
    {
        public string StringFromEnumValue(string EnumName, object Value, object Language)
        {
            var type = typeof(EspritConstants.espUnitType).Assembly.GetType("EspritConstants." + EnumName, false, true);
            if (type == null || !type.IsEnum)
                return Convert.ToString(Value, System.Globalization.CultureInfo.InvariantCulture);
            var name = Enum.GetName(type, Enum.ToObject(type, Convert.ToInt32(Value, System.Globalization.CultureInfo.InvariantCulture)));
            return name ?? Convert.ToString(Value, System.Globalization.CultureInfo.InvariantCulture);
        }
    }
}

namespace EspritUtils
{
    public partial class UtilityClass : Utility
    {
        // The host's install folder: the folder the program runs from, ending in a separator (its
        // callers append the subfolder's name).
        public string GetInstallPath()
        {
            var folder = AppDomain.CurrentDomain.BaseDirectory;
            return folder.EndsWith(System.IO.Path.DirectorySeparatorChar.ToString(), StringComparison.Ordinal) ? folder : folder + System.IO.Path.DirectorySeparatorChar;
        }

        private static readonly int[] Lcids = { 1033, 1036, 1040, 1034, 1031, 1041, 1028, 2052, 1055, 1042, 1045, 1029, 1053, 1046, 1049 };

        public int GetLCIDFromEspLanguage(EspritConstants.espLanguage Language)
        {
            int i = (int)Language;
            return i >= 0 && i < Lcids.Length ? Lcids[i] : 1033;
        }

        // The name itself when free, else the first of "Name (1)", "Name (2)", ... that is.
        public string GenerateUniqueName(string Name, object ExistingNames)
        {
            var used = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
            if (ExistingNames is IEnumerable e)
                foreach (var o in e)
                    used.Add(Convert.ToString(o));
            if (!used.Contains(Name))
                return Name;
            for (int i = 1; ; i++)
            {
                var n = Name + " (" + i + ")";
                if (!used.Contains(n))
                    return n;
            }
        }

        // The macro (VBA) host: the VBA stand-in's APC host of the application (Host/ForVba.cs).
        public object GetAPCHost(object Application)
        {
            return ApcHost(Application);
        }

        public Array OpenProcess(string FileName)
        {
            return new ValvaFen.TechnologyUtilityClass().OpenProcess(FileName);
        }
    }
}

namespace EspritComBase
{
    public partial class ComFaultClass : ComFault
    {
        public espFaultSeverity Severity { get; set; }
        public string Description { get; set; }
    }

    // The faults an operation reported.
    public partial class ComFaultsClass : CamHost.HostCollection<ComFault>, ComFaults
    {
        public ComFault this[object Index] => Get(Index);

        public void Add(espFaultSeverity Severity, string Description)
        {
            AddItem(new ComFaultClass { Severity = Severity, Description = Description });
        }
    }
}

namespace GPC
{
    // The post-processor compiler: checks the post script and writes the post file; problems go
    // to the diagnostic file and fail the compile.
    public partial class GPCClass : IGPC
    {
        public string DiagnosticFilename { get; set; }

        public void Compile(string ScriptFileName, string PostFileName)
        {
            var errors = new List<string>();
            string[] lines = System.IO.File.ReadAllLines(ScriptFileName);
            int depth = 0;
            for (int i = 0; i < lines.Length; i++)
            {
                foreach (var c in lines[i])
                    depth += c == '{' ? 1 : c == '}' ? -1 : 0;
                if (depth < 0)
                {
                    errors.Add(ScriptFileName + "(" + (i + 1) + "): unmatched '}'");
                    depth = 0;
                }
            }
            if (depth > 0)
                errors.Add(ScriptFileName + ": " + depth + " unclosed '{'");
            if (errors.Count > 0)
            {
                if (!string.IsNullOrEmpty(DiagnosticFilename))
                    System.IO.File.WriteAllLines(DiagnosticFilename, errors);
                throw new InvalidOperationException(string.Join(Environment.NewLine, errors));
            }
            System.IO.File.WriteAllLines(PostFileName, lines);
        }
    }
}
