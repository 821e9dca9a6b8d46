// Stand-in for the CAM host's technology utility (ValvaFen.TechnologyUtility): creates
// technologies (with the defaults found in the technology data folder), tells tools from
// operations, opens and saves process (.prc) and tool (.etl) files, and raises the technology
// page's events. The files are XML of this stand-in's own:
//   <Technologies><Technology Type= Unit= Name= Caption= PostCode= Category= Id=>
//     <Parameter ClCode= Name= Caption= CodeType= Source= Expression= Hidden= Locked=
//                InternalLocked= LockValue= Group= SubGroup= Value= /> ...
using System;
using System.Collections;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Xml.Linq;
using EspritConstants;

namespace ValvaFen
{
    public partial class TechnologyUtilityClass : TechnologyUtility
    {
        private static readonly CultureInfo Inv = CultureInfo.InvariantCulture;

        // The folder with one defaults file per technology type and unit: <Type>_<unit>.prc.
        public static string DefaultsFolder { get; set; } = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data", "Technology");

        public ITechnology CurrentEditTechnology { get; set; }
        public bool TechPageShowCustomTab { get; set; }
        public object UTechno { get; set; } = new UTechnoClass();

        // A type's defaults as its file holds them (Read starts no technology from defaults).
        internal static TechnologyClass DefaultsOf(espTechnologyType type, espUnitType unit)
        {
            var file = Path.Combine(DefaultsFolder, type + "_" + (unit == espUnitType.espInch ? "inch" : "metric") + ".prc");
            return File.Exists(file) ? FromXml(XDocument.Load(file), false).FirstOrDefault() : null;
        }

        public ITechnology CreateTechnology(espTechnologyType TechnologyType, espUnitType Unit)
        {
            var t = new TechnologyClass(TechnologyType, Unit);
            var d = DefaultsOf(TechnologyType, Unit);
            if (d != null)
            {
                d.CopyTo(t, false);
                t.Id = Guid.NewGuid().ToString("B");
            }
            t.ToolStyle = ToolTypeFromTechnologyType(TechnologyType);
            return t;
        }

        // Tools are the technology types named espTool..., and the few tool types named ...Tool.
        public bool IsTool(espTechnologyType TechnologyType)
        {
            var n = TechnologyType.ToString();
            return n.StartsWith("espTool", StringComparison.Ordinal) || n.EndsWith("Tool", StringComparison.Ordinal);
        }

        // The style of each tool type; the first type of a style is the one a tool of that style
        // becomes (a knowledge-base tool is read back from its style, CL 110).
        private static readonly (espTechnologyType, espToolType)[] ToolStyles =
        {
            (espTechnologyType.espToolMillEndMill, espToolType.espTTypeMill), (espTechnologyType.espToolMillBullNose, espToolType.espTTypeBullNoseMill),
            (espTechnologyType.espToolMillDrill, espToolType.espTTypeDrill), (espTechnologyType.espToolMillCenterDrill, espToolType.espTTypeDrillMill),
            (espTechnologyType.espToolMillFaceMill, espToolType.espTTypeFaceMill), (espTechnologyType.espToolMillBallMill, espToolType.espTTypeSphereMill),
            (espTechnologyType.espToolMillBoringBar, espToolType.espTTypeBoringBar), (espTechnologyType.espToolMillUndercutMill, espToolType.espTTypeUndercutMill),
            (espTechnologyType.espToolMillTap, espToolType.espTTypeTchlTap), (espTechnologyType.espToolMillReamer, espToolType.espTTypeTchlReamer),
            (espTechnologyType.espToolMillThreadMill, espToolType.espTTypeTchlThread), (espTechnologyType.espToolMillChamferMill, espToolType.espTTypeTchlChamferer),
            (espTechnologyType.espToolMillTaperRadiusEndMill, espToolType.espTTypeTchlConical), (espTechnologyType.espToolMillCornerRoundMill, espToolType.espTTypeTchlForm),
            (espTechnologyType.espToolMillCustom, espToolType.espTTypeTchlMill), (espTechnologyType.espToolMillDrill, espToolType.espTTypeTchlDrill),
            (espTechnologyType.espToolMillDoveTail, espToolType.espTTypeTchlForm), (espTechnologyType.espToolMillSlotMill, espToolType.espTTypeMill),
            (espTechnologyType.espTechnologyMillTool, espToolType.espTTypeMill), (espTechnologyType.espTapTool, espToolType.espTTypeTchlTap),
            (espTechnologyType.espToolLatheTurning, espToolType.espTTypeLatheTurning), (espTechnologyType.espToolLatheGroove, espToolType.espTTypeLatheGroove),
            (espTechnologyType.espToolLatheDrill, espToolType.espTTypeLatheDrill), (espTechnologyType.espToolLatheCenterDrill, espToolType.espTTypeLatheCenterDrill),
            (espTechnologyType.espToolLatheCustom, espToolType.espTTypeLatheCustom), (espTechnologyType.espToolLatheFullrad, espToolType.espTTypeLatheFullRadius),
            (espTechnologyType.espToolLatheTopNotch, espToolType.espTTypeLatheTopNotch), (espTechnologyType.espToolLatheLayDown, espToolType.espTTypeLatheLayDown),
            (espTechnologyType.espToolLatheMiniTurning, espToolType.espTTypeLatheMiniTurning), (espTechnologyType.espToolLatheMiniGrooving, espToolType.espTTypeLatheMiniGrooving),
            (espTechnologyType.espToolLatheMiniBoring, espToolType.espTTypeLatheMiniBoring),
        };

        // An operation's style is that of the tool its name tells.
        private static readonly (string, espToolType)[] ToolNames =
        {
            ("BallMill", espToolType.espTTypeSphereMill), ("BullNose", espToolType.espTTypeBullNoseMill),
            ("FaceMill", espToolType.espTTypeFaceMill), ("BoringBar", espToolType.espTTypeBoringBar),
            ("UndercutMill", espToolType.espTTypeUndercutMill), ("ChamferMill", espToolType.espTTypeTchlChamferer),
            ("ThreadMill", espToolType.espTTypeTchlThread), ("Reamer", espToolType.espTTypeTchlReamer),
            ("Tap", espToolType.espTTypeTchlTap), ("CenterDrill", espToolType.espTTypeDrillMill),
            ("Drill", espToolType.espTTypeDrill), ("Mill", espToolType.espTTypeMill),
        };

        public espToolType ToolTypeFromTechnologyType(espTechnologyType TechnologyType)
        {
            foreach (var (type, style) in ToolStyles)
                if (type == TechnologyType)
                    return style;
            var n = TechnologyType.ToString();
            foreach (var (key, type) in ToolNames)
                if (n.IndexOf(key, StringComparison.Ordinal) >= 0)
                    return type;
            return espToolType.espTTypeMill;
        }

        public espTechnologyType TechnologyTypeFromToolType(object ToolType)
        {
            var tt = (espToolType)Convert.ToInt32(ToolType, Inv);
            foreach (var (type, style) in ToolStyles)
                if (style == tt)
                    return type;
            return espTechnologyType.espToolMillEndMill;
        }

        // A lathe operation takes lathe tools, a mill operation mill tools.
        public bool IsToolValidForOperation(espTechnologyType OperationType, espToolType ToolType, object Tool)
        {
            if (Tool == null || Tool == Type.Missing)
                return IsToolOfOperation(OperationType, ToolType);
            if (!(Tool is ITechnology t) || !IsTool(t.TechnologyType))
                return false;
            bool latheOp = OperationType.ToString().IndexOf("Lathe", StringComparison.Ordinal) >= 0 && OperationType.ToString().IndexOf("LatheMill", StringComparison.Ordinal) < 0;
            bool latheTool = t.TechnologyType.ToString().StartsWith("espToolLathe", StringComparison.Ordinal);
            return latheOp == latheTool;
        }

        // Without a tool: whether any tool type of that style suits the operation (the types
        // listed with a style; the lathe tools with none, spindle and tailstock, only fall back to a mill's).
        private bool IsToolOfOperation(espTechnologyType OperationType, espToolType ToolType)
        {
            foreach (var (t, style) in ToolStyles)
                if (style == ToolType && IsToolValidForOperation(OperationType, ToolType, new TechnologyClass(t, espUnitType.espMetric)))
                    return true;
            return false;
        }

        public bool IsToolValid(object Tool, object Technology, int ClCode)
        {
            var op = Technology as ITechnology;
            return Tool is ITechnology t && IsTool(t.TechnologyType) && (op == null || IsToolValidForOperation(op.TechnologyType, ToolTypeFromTechnologyType(t.TechnologyType), Tool));
        }

        // The depth a drill reaches the chamfer diameter at: from its point angle parameter.
        public double GetDrillChamferDepth(object Tool, object Angle)
        {
            if (!(Tool is TechnologyClass t))
                return 0;
            var p = t.List.FirstOrDefault(x => x.TechnologyCodeType == espTechnologyCodeType.espTechCodeIsDrillPointAngle);
            double diameter = Convert.ToDouble(Angle, Inv);
            if (p == null || diameter <= 0)
                return 0;
            double angle = Convert.ToDouble(p.Value, Inv) * Math.PI / 180;
            return angle <= 0 || angle >= Math.PI ? 0 : diameter / 2 / Math.Tan(angle / 2);
        }

        // Thread passes of equal chip area: the n-th pass reaches FirstDepth * sqrt(n), no pass
        // shallower than LastDepth apart. An infeed of 4 (none) gives no passes.
        public int ComputeThreadPassNumberFromStartDepth(int InfeedType, double Depth, double LastDepth, double FirstDepth)
        {
            if (InfeedType == 4 || FirstDepth <= 0 || Depth <= 0)
                return 0;
            int n = (int)Math.Ceiling(Depth * Depth / (FirstDepth * FirstDepth) - 1e-9);
            while (n > 1 && LastDepth > 0 && Depth - FirstDepth * Math.Sqrt(n - 1) < LastDepth)
                n--;
            return Math.Max(1, n);
        }

        public double ComputeThreadStartDepthFromPassNumber(int InfeedType, double Depth, double LastDepth, int Passes)
        {
            if (InfeedType == 4 || Passes <= 0 || Depth <= 0)
                return 0;
            return Depth / Math.Sqrt(Passes);
        }

        public stdole.IPictureDisp Icon(espTechnologyType TechnologyType, bool IsDirty, int Size)
        {
            return new CamHost.HostPicture(Size, Size, true);
        }

        public EDMMACHINEDATA GetEdmMachineData(object Technology, int ClCode)
        {
            var data = new EDMMACHINEDATA();
            if (Technology is ITechnology t && t.HasClCode(ClCode))
                data.FileName = Convert.ToString(t[ClCode].Value, Inv);
            return data;
        }

        // The machine data a wire technology refers to is the machine file named in that parameter.
        public void SetEdmMachineData(object Technology, int ClCode, EDMMACHINEDATA Data)
        {
            if (Technology is ITechnology t && t.HasClCode(ClCode))
                t[ClCode].Value = Data.FileName;
        }

        public Array OpenProcess(string FileName)
        {
            var techs = Read(FileName);
            foreach (var t in techs)
                AfterOpenTechnologyFile?.Invoke(t);
            return techs.Cast<ITechnology>().ToArray();
        }

        // Saves one technology or a list of them.
        public void SaveProcess(object Technologies, string FileName)
        {
            var list = new List<TechnologyClass>();
            if (Technologies is TechnologyClass one)
                list.Add(one);
            else
                foreach (var o in (IEnumerable)Technologies)
                    list.Add((TechnologyClass)o);
            Write(list, FileName);
        }

        // The technology editor: the add-in that takes the edit over in OnEdit answers its result
        // code; otherwise the host's own technology page edits it (1 for OK, 0 for Cancel).
        public int Edit(object Technology, int hWnd, espTechEditType TechEditType)
        {
            bool handled = false;
            int result = 0;
            FireOnEdit(Technology, TechEditType, ref handled, ref result);
            return handled ? result : EditOnPage(Technology as ITechnology, hWnd);
        }

        // The page edits a copy, which OK copies back (without events: the page's own edits are
        // the changes, not the copy).
        private static int EditOnPage(ITechnology technology, int hWnd)
        {
            if (technology == null)
                return 0;
            var copy = technology.Duplicate();
            if (!CamHost.HostPages.Show(System.Windows.Forms.Control.FromHandle(new IntPtr(hWnd)), "Technology", copy))
                return 0;
            copy.CopyTo(technology, false);
            return 1;
        }

        public void FireOnEdit(object Technology, espTechEditType TechEditType, ref bool Override, ref int ResultCode)
        {
            CurrentEditTechnology = Technology as ITechnology;
            OnEdit?.Invoke(Technology, TechEditType, ref Override, ref ResultCode);
            ib_OnEdit?.Invoke(Technology, TechEditType, ref Override, ref ResultCode);
        }

        public void FireTechnologyDefaults(object Technology)
        {
            OnGetDefaults?.Invoke(Technology);
            ib_OnGetDefaults?.Invoke(Technology);
        }

        internal static XDocument ToXml(IEnumerable<TechnologyClass> techs)
        {
            var root = new XElement("Technologies");
            foreach (var t in techs)
            {
                var e = new XElement("Technology",
                    new XAttribute("Type", (int)t.TechnologyType),
                    new XAttribute("Unit", (int)t.Unit),
                    new XAttribute("Name", t.Name ?? ""),
                    new XAttribute("Caption", t.Caption ?? ""),
                    new XAttribute("PostCode", t.PostCode ?? ""),
                    new XAttribute("Category", t.Category),
                    new XAttribute("Id", t.Id ?? ""));
                foreach (var p in t.List)
                    e.Add(new XElement("Parameter",
                        new XAttribute("ClCode", p.ClCode),
                        new XAttribute("Name", p.Name ?? ""),
                        new XAttribute("Caption", p.Caption ?? ""),
                        new XAttribute("CodeType", (int)p.TechnologyCodeType),
                        new XAttribute("Source", (int)p.Source),
                        new XAttribute("Expression", p.Expression ?? ""),
                        new XAttribute("Hidden", p.Hidden),
                        new XAttribute("Locked", p.Locked),
                        new XAttribute("InternalLocked", p.InternalLocked),
                        new XAttribute("LockValue", p.LockValue),
                        new XAttribute("Group", p.Group ?? ""),
                        new XAttribute("SubGroup", p.SubGroup ?? ""),
                        p.Value == null ? null : new XAttribute("Value", Convert.ToString(p.Value, Inv))));
                // The technology's custom properties go with it (a knowledge-base tool keeps its id so).
                foreach (EspritProperties.CustomProperty c in (EspritProperties.CustomPropertiesClass)t.CustomProperties)
                    e.Add(new XElement("CustomProperty",
                        new XAttribute("Name", c.Name),
                        new XAttribute("Caption", c.Caption ?? ""),
                        new XAttribute("Type", (int)c.Type),
                        new XAttribute("Value", Convert.ToString(c.Value, Inv) ?? "")));
                root.Add(e);
            }
            return new XDocument(root);
        }

        // A technology read from a file starts from its type's defaults and takes the file's
        // parameters over them (a parameter the defaults lack is added), as the host's are whole.
        internal static TechnologyClass[] FromXml(XDocument doc, bool fromDefaults = true)
        {
            var list = new List<TechnologyClass>();
            foreach (var e in doc.Root.Elements("Technology"))
            {
                var type = (espTechnologyType)(int)e.Attribute("Type");
                var unit = (espUnitType)(int)e.Attribute("Unit");
                var t = new TechnologyClass(type, unit);
                var d = fromDefaults ? DefaultsOf(type, unit) : null;
                if (d != null)
                    d.CopyTo(t, false);
                t.Name = (string)e.Attribute("Name") ?? t.Name;
                t.Caption = (string)e.Attribute("Caption") ?? t.Caption;
                t.PostCode = (string)e.Attribute("PostCode") ?? "";
                t.Category = (int?)e.Attribute("Category") ?? 0;
                t.Id = (string)e.Attribute("Id") ?? Guid.NewGuid().ToString("B");
                foreach (var pe in e.Elements("Parameter"))
                {
                    var p = new ParameterClass((int)pe.Attribute("ClCode"), (espTechnologyCodeType)(int)pe.Attribute("CodeType"), (string)pe.Attribute("Name"))
                    {
                        Technology = t,
                        Caption = (string)pe.Attribute("Caption"),
                        Source = (espTechItemSourceType)((int?)pe.Attribute("Source") ?? 0),
                        Expression = (string)pe.Attribute("Expression") ?? "",
                        Hidden = (bool?)pe.Attribute("Hidden") ?? false,
                        Locked = (bool?)pe.Attribute("Locked") ?? false,
                        InternalLocked = (bool?)pe.Attribute("InternalLocked") ?? false,
                        LockValue = (bool?)pe.Attribute("LockValue") ?? false,
                        Group = (string)pe.Attribute("Group") ?? "",
                        SubGroup = (string)pe.Attribute("SubGroup") ?? "",
                    };
                    var v = pe.Attribute("Value");
                    if (v != null)
                        p.SetQuietly(v.Value);
                    var at = t.List.FindIndex(x => x.ClCode == p.ClCode);
                    if (at >= 0)
                        t.List[at] = p;
                    else
                        t.List.Add(p);
                }
                foreach (var ce in e.Elements("CustomProperty"))
                    ((EspritProperties.CustomPropertiesClass)t.CustomProperties).Add((string)ce.Attribute("Name"), (string)ce.Attribute("Caption"), (espPropertyType)(int)ce.Attribute("Type"), (string)ce.Attribute("Value"));
                t.ToolStyle = new TechnologyUtilityClass().ToolTypeFromTechnologyType(t.TechnologyType);
                list.Add(t);
            }
            return list.ToArray();
        }

        internal static TechnologyClass[] Read(string file)
        {
            return FromXml(XDocument.Load(file));
        }

        internal static void Write(IEnumerable<TechnologyClass> techs, string file)
        {
            ToXml(techs).Save(file);
        }

        // Raises the technology page's events, as the host does.
        public void RaiseConfig(bool RetrieveData, ref bool ShowIcon, ref bool ShowCustom, ref bool ShowExprBuilderBtn)
        {
            OnConfig?.Invoke(RetrieveData, ref ShowIcon, ref ShowCustom, ref ShowExprBuilderBtn);
            ib_OnConfig?.Invoke(RetrieveData, ref ShowIcon, ref ShowCustom, ref ShowExprBuilderBtn);
        }

        public void RaiseInitializeComplete(object Technology) => OnInitializeComplete?.Invoke(Technology);
        public void RaiseShutdown(object Technology, int ResultCode) => OnShutdown?.Invoke(Technology, ResultCode);
    }
}
