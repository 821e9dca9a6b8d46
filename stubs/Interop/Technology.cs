// Stand-in for the CAM host's technology library (ValvaFen): technologies with their parameters,
// tools, and the technology utility that creates technologies and opens and saves process
// (.prc) and tool (.etl) files. Those files are in a plain XML format of this stand-in's own.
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
    // One parameter of a technology.
    public partial class ParameterClass : Parameter
    {
        private object value;

        public ParameterClass(int clCode, espTechnologyCodeType codeType, string name)
        {
            ClCode = clCode;
            TechnologyCodeType = codeType;
            Name = name;
            Caption = name;
        }

        public int ClCode { get; }
        public string Name { get; set; }
        public string Caption { get => caption; set => Set(ref caption, value, 64); }
        public espTechnologyCodeType TechnologyCodeType { get; set; }
        public string Expression { get => expression; set => Set(ref expression, value, 128); }
        public espTechItemSourceType Source { get => source; set => Set(ref source, value, 16); }
        public bool Hidden { get => hidden; set => Set(ref hidden, value, 2); }
        public bool Locked { get => locked; set => Set(ref locked, value, 1); }
        public bool InternalLocked { get; set; }
        public bool LockValue { get; set; }
        public bool Modified { get; set; }
        public bool HasUnit { get; set; }
        public bool UserAdded { get; set; }
        public int Flag { get; set; }
        // Where the host's page places the parameter (group and subgroup names of its layout).
        public string Group { get; set; } = "";
        public string SubGroup { get; set; } = "";
        // A parameter nobody coloured shows as the host's page shows it: black on white.
        public int Background { get => background; set => Set(ref background, value, 4); }
        public int Foreground { get => foreground; set => Set(ref foreground, value, 8); }

        private string caption, expression = "";
        private espTechItemSourceType source;
        private bool hidden, locked;
        private int background = 0xFFFFFF, foreground;

        // A change of what the page shows raises the parameter's OnUpdate with its flag (locked 1,
        // hidden 2, back colour 4, fore colour 8, source 16, value 32, caption 64, expression 128).
        private void Set<T>(ref T field, T value, int flag)
        {
            if (Equals(field, value))
                return;
            field = value;
            OnUpdate?.Invoke(flag);
        }
        internal List<string> ComboStrings { get; } = new List<string>();

        // Setting a value converts it to the parameter's type and marks it modified; where the
        // value changed, it raises the parameter's and its technology's OnModify, then the
        // parameter's OnUpdate. A real that agrees with the held one to six decimals is the value
        // held, no change: the parameter pages show reals to six decimals and write back what
        // they show (a rule's computed value too, as the user's edit).
        public object Value
        {
            get => value;
            set
            {
                var v = Convert(value, TechnologyCodeType);
                var changed = !Equals(this.value, v) && !(this.value is double held && v is double d && Math.Abs(held - d) < 5e-7);
                if (changed)
                    this.value = v;
                Modified = true;
                if (!changed)
                    return;
                OnModify?.Invoke();
                Technology?.RaiseModify(ClCode);
                OnUpdate?.Invoke(32);
            }
        }

        internal void SetQuietly(object v)
        {
            value = Convert(v, TechnologyCodeType);
        }

        internal TechnologyClass Technology { get; set; }

        internal static object Convert(object v, espTechnologyCodeType type)
        {
            if (v == null || v is DBNull)
                return v;
            var ci = CultureInfo.InvariantCulture;
            switch ((int)type)
            {
                case 1:
                    // As the host's conversion of text to a whole number: "1.0000" is 1.
                    return v is string si ? (object)System.Convert.ToInt32(double.Parse(si, NumberStyles.Float, ci)) : System.Convert.ToInt32(v, ci);
                case 2:
                case 8: // a drill's point angle
                    return v is string sd ? (object)double.Parse(sd, ci) : System.Convert.ToDouble(v, ci);
                case 3:
                    return System.Convert.ToString(v, ci);
                case 4:
                    return v is string sb ? (object)(sb == "1" || sb.Equals("true", StringComparison.OrdinalIgnoreCase)) : System.Convert.ToBoolean(v, ci);
                default:
                    return v;
            }
        }

        public void FireUpdate(int a)
        {
            OnUpdate?.Invoke(a);
        }

        public event _IParameterEvents_OnModifyEventHandler OnModify;
        public event _IParameterEvents_OnUpdateEventHandler OnUpdate;
    }

    public partial class ParametersClass : Parameters
    {
        private readonly TechnologyClass technology;

        internal ParametersClass(TechnologyClass technology)
        {
            this.technology = technology;
        }

        public int Count => technology.List.Count;
        public Parameter this[object Index] => technology[Index];

        public IEnumerator GetEnumerator()
        {
            return technology.GetEnumerator();
        }
    }

    // A technology: its type, name and parameters by CL code, and its events.
    public partial class TechnologyClass : Tool, Technology, ToolMillBullNose, ToolMillUndercutMill
    {
        internal readonly List<ParameterClass> List = new List<ParameterClass>();

        public TechnologyClass(espTechnologyType type, espUnitType unit)
        {
            TechnologyType = type;
            Unit = unit;
            Name = type.ToString();
            Caption = Name;
            Id = Guid.NewGuid().ToString("B");
        }

        public espTechnologyType TechnologyType { get; set; }
        public espUnitType Unit { get; set; }
        public string Name { get; set; }
        public string Caption { get; set; }
        public string Id { get; set; }
        public int Category { get; set; }
        public string PostCode { get; set; } = "";
        public object Feature { get; set; }
        // The host evaluates a typed expression ("=2*7.5") on edit: no caller ever turns this on,
        // and the add-ins' evaluation of typed expressions runs only while it is on.
        public bool ProcessExpressionOnEdit { get; set; } = true;
        public object CustomProperties { get; } = new EspritProperties.CustomPropertiesClass();
        public Parameters Parameters => new ParametersClass(this);
        public int SimulationColor { get; set; }
        public espToolType ToolStyle { get; set; }

        // A tool's ID is its parameter 498.
        public string ToolID
        {
            get => HasClCode(498) ? System.Convert.ToString(Find(498).Value, CultureInfo.InvariantCulture) : "";
            set
            {
                if (!HasClCode(498))
                    AddClCode(498, (espTechnologyCodeType)3, "ToolID");
                Find(498).Value = value;
            }
        }

        // The tool's dimensions, from its parameters of those names.
        public double ToolAngle => ValueNamed("ToolAngle");
        public double ToolDiameter => ValueNamed("ToolDiameter");
        public double ToolRadius => ValueNamed("ToolRadius");

        private double ValueNamed(string name)
        {
            var p = List.FirstOrDefault(x => string.Equals(x.Name, name, StringComparison.OrdinalIgnoreCase));
            return p == null || p.Value == null ? 0 : System.Convert.ToDouble(p.Value, CultureInfo.InvariantCulture);
        }

        internal ParameterClass Find(object clCode)
        {
            int code;
            if (clCode is IParameter p)
                code = p.ClCode;
            else if (clCode is Enum)
                code = System.Convert.ToInt32(clCode, CultureInfo.InvariantCulture); // as COM passes an enum: its number
            else if (!int.TryParse(System.Convert.ToString(clCode, CultureInfo.InvariantCulture), NumberStyles.Integer, CultureInfo.InvariantCulture, out code))
                return clCode is string name ? List.FirstOrDefault(x => string.Equals(x.Name, name, StringComparison.OrdinalIgnoreCase)) : null;
            return List.FirstOrDefault(x => x.ClCode == code);
        }

        public Parameter this[object Index]
        {
            get
            {
                var p = Find(Index);
                if (p == null)
                    throw new ArgumentException("The technology has no parameter " + Index + ".");
                return p;
            }
        }

        public Parameter Parameter(object Index)
        {
            return this[Index];
        }

        public Parameter ParameterByClCode(object ClCode)
        {
            return this[ClCode];
        }

        public bool HasClCode(object ClCode)
        {
            return Find(ClCode) != null;
        }

        // Adds the parameter unless the technology has it; answers the parameter of that code.
        public Parameter AddClCode(int ClCode, espTechnologyCodeType CodeType, string Name)
        {
            if (!HasClCode(ClCode))
                List.Add(new ParameterClass(ClCode, CodeType, Name) { Technology = this, UserAdded = true });
            return Find(ClCode);
        }

        public void RemoveClCode(object ClCode)
        {
            var p = Find(ClCode);
            if (p != null)
                List.Remove(p);
        }

        public IEnumerator GetEnumerator()
        {
            return List.ToArray().GetEnumerator();
        }

        public void ClearModified()
        {
            foreach (var p in List)
                p.Modified = false;
        }

        public bool AnyModified()
        {
            return List.Any(p => p.Modified);
        }

        // Back to the defaults of its type in that unit (from the technology data folder).
        public void Defaults(espUnitType Unit)
        {
            this.Unit = Unit;
            var d = TechnologyUtilityClass.DefaultsOf(TechnologyType, Unit);
            if (d != null)
                d.CopyTo(this, false);
        }

        public void CopyTo(ITechnology Destination, bool WithEvents)
        {
            var d = (TechnologyClass)Destination;
            // A technology copied onto itself stays as it is.
            if (ReferenceEquals(d, this))
                return;
            d.TechnologyType = TechnologyType;
            d.Unit = Unit;
            d.Name = Name;
            d.Caption = Caption;
            d.PostCode = PostCode;
            d.Category = Category;
            d.Feature = Feature;
            d.List.Clear();
            foreach (var p in List)
            {
                var c = new ParameterClass(p.ClCode, p.TechnologyCodeType, p.Name)
                {
                    Technology = d,
                    Caption = p.Caption,
                    Expression = p.Expression,
                    Source = p.Source,
                    Hidden = p.Hidden,
                    Locked = p.Locked,
                    InternalLocked = p.InternalLocked,
                    LockValue = p.LockValue,
                    HasUnit = p.HasUnit,
                    UserAdded = p.UserAdded,
                    Flag = p.Flag,
                    Background = p.Background,
                    Foreground = p.Foreground,
                    Modified = p.Modified,
                    Group = p.Group,
                    SubGroup = p.SubGroup,
                };
                c.SetQuietly(p.Value);
                c.ComboStrings.AddRange(p.ComboStrings);
                d.List.Add(c);
            }
            if (WithEvents)
                d.RaiseModify(0);
        }

        // A copy carries the custom properties too (such as a tool's knowledge-base id).
        public ITechnology Duplicate()
        {
            var t = new TechnologyClass(TechnologyType, Unit);
            CopyTo(t, false);
            var properties = (EspritProperties.CustomPropertiesClass)t.CustomProperties;
            foreach (EspritProperties.CustomProperty p in (EspritProperties.CustomPropertiesClass)CustomProperties)
                properties.Add(p.Name, p.Caption, p.Type, p.Value);
            return t;
        }

        public void Open(string File)
        {
            var techs = TechnologyUtilityClass.Read(File);
            if (techs.Length == 0)
                throw new InvalidDataException("No technology in " + File + ".");
            techs[0].CopyTo(this, true);
        }

        public void Save(string File)
        {
            TechnologyUtilityClass.Write(new[] { this }, File);
        }

        public string SaveToString()
        {
            return TechnologyUtilityClass.ToXml(new[] { this }).ToString();
        }

        public void OpenFromString(string ProcessString)
        {
            var techs = TechnologyUtilityClass.FromXml(XDocument.Parse(ProcessString));
            if (techs.Length > 0)
                techs[0].CopyTo(this, true);
        }

        public Array GetParameters(object aVal)
        {
            return List.Select(p => new ParamStruct
            {
                ClCode = p.ClCode,
                Name = p.Name,
                Caption = p.Caption,
                Value = p.Value,
                Expression = p.Expression,
                Source = p.Source,
                TechnologyCodeType = p.TechnologyCodeType,
                Hidden = p.Hidden,
                Locked = p.Locked,
                InternalLocked = p.InternalLocked,
                LockValue = p.LockValue,
            }).ToArray();
        }

        // Sets the parameters the array names; a CL code the technology lacks is added.
        public void SetParameters(ref Array ppParamStructArray)
        {
            foreach (ParamStruct s in ppParamStructArray)
            {
                var p = Find(s.ClCode);
                if (p == null)
                {
                    AddClCode(s.ClCode, s.TechnologyCodeType, s.Name ?? s.ClCode.ToString(CultureInfo.InvariantCulture));
                    p = Find(s.ClCode);
                }
                p.SetQuietly(s.Value);
                if (s.Caption != null)
                    p.Caption = s.Caption;
                p.Expression = s.Expression ?? "";
                p.Source = s.Source;
                p.Hidden = s.Hidden;
                p.Locked = s.Locked;
                p.InternalLocked = s.InternalLocked;
                p.LockValue = s.LockValue;
            }
        }

        public void UpdateVersion()
        {
        }

        public void SetComboStrings(object NameOrIndex1, ref Array pBstrArray)
        {
            var p = (ParameterClass)this[NameOrIndex1];
            p.ComboStrings.Clear();
            foreach (var s in pBstrArray)
                p.ComboStrings.Add(System.Convert.ToString(s, CultureInfo.InvariantCulture));
        }

        public void AddComboString(object NameOrIndex1, string Bstr)
        {
            ((ParameterClass)this[NameOrIndex1]).ComboStrings.Add(Bstr);
        }

        public void RemoveComboString(object NameOrIndex1, string Bstr)
        {
            ((ParameterClass)this[NameOrIndex1]).ComboStrings.Remove(Bstr);
        }

        public void FireOnLoadTool(int ClCode)
        {
            OnLoadTool?.Invoke(ClCode);
        }

        public stdole.IPictureDisp Icon(bool IsDirty, int size)
        {
            return new CamHost.HostPicture(size, size, true);
        }

        public stdole.IPictureDisp GetPicture(espTechnologyPictureType PicType)
        {
            return new CamHost.HostPicture(64, 64, false);
        }

        // A value set through the API is no user's edit (the host's own page is not rebuilt). A
        // change of what speeds and feeds hang on (the tools, the switches that ask for the
        // knowledge base's, the types of cut) is told as OnFeedSpeed too, which 023's page and
        // 058 follow to work them out again.
        internal void RaiseModify(int clCode)
        {
            OnModify?.Invoke(clCode, false, 0);
            if (Array.IndexOf(FeedSpeedCodes, clCode) >= 0)
                OnFeedSpeed?.Invoke(clCode, false, 0);
        }

        private static readonly int[] FeedSpeedCodes = { 498, 711, 1707, 1762, 1763, 1766, 432, 1764, 1767 };

        // Raises the technology's events, as the host does from its technology page.
        public void RaiseShutdown(int ResultCode) => OnShutdown?.Invoke(ResultCode);
        public void RaiseSetTool(int ClCode) => OnSetTool?.Invoke(ClCode);
        public void RaiseCYBERIOPageCommand(cyberioPageMenuCommand cmd) => OnCYBERIOPageCommand?.Invoke(cmd);
        public void RaiseCYBERIOItemCommand(cyberioItemMenuCommand cmd, int ClCode) => OnCYBERIOItemCommand?.Invoke(cmd, ClCode);

        public event _ITechnologyEvents_OnModifyEventHandler OnModify;
        public event _ITechnologyEvents_OnCYBERIOPageCommandEventHandler OnCYBERIOPageCommand;
        public event _ITechnologyEvents_OnCYBERIOItemCommandEventHandler OnCYBERIOItemCommand;
        public event _ITechnologyEvents_OnExpressionEventHandler OnExpression;
        public event _ITechnologyEvents_OnBeforeCtrlSetDataEventHandler OnBeforeCtrlSetData;
        public event _ITechnologyEvents_OnDigitizeEventHandler OnDigitize;
        public event _ITechnologyEvents_OnShutdownEventHandler OnShutdown;
        public event _ITechnologyEvents_OnLoadToolEventHandler OnLoadTool;
        public event _ITechnologyEvents_OnFeedSpeedEventHandler OnFeedSpeed;
        public event _ITechnologyEvents_OnDataValidationEventHandler OnDataValidation;
        public event _ITechnologyEvents_OnGetToolEventHandler OnGetTool;
        public event _ITechnologyEvents_OnSetToolEventHandler OnSetTool;
    }
}
