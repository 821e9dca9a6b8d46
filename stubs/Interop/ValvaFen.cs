// Stand-in for the CAM host's API (namespace ValvaFen, the technology library): the coclass
// interfaces, interfaces and structs that the interop folder 065 and the parts use but no file
// declares. TechnologyUtility, which the parts create with New, is the managed class
// TechnologyUtilityClass of this library.
using System;
using System.Collections;
using System.Runtime.InteropServices;
using EspritConstants;

namespace ValvaFen
{
    [Flags]
    public enum espParFlag { espParLock = 1 }

    // One parameter of a technology, named by its CL code.
    public interface IParameter
    {
        int ClCode { get; }
        string Name { get; }
        string Caption { get; set; }
        object Value { get; set; }
        string Expression { get; set; }
        espTechItemSourceType Source { get; set; }
        espTechnologyCodeType TechnologyCodeType { get; }
        bool Hidden { get; set; }
        bool Locked { get; set; }
        bool InternalLocked { get; set; }
        bool LockValue { get; set; }
        bool Modified { get; set; }
        bool HasUnit { get; }
        bool UserAdded { get; }
        int Flag { get; set; }
        int Background { get; set; }
        int Foreground { get; set; }
        string Group { get; }
        string SubGroup { get; }
    }

    // The parameters of a technology as a collection, by CL code or position.
    public interface Parameters : IEnumerable
    {
        int Count { get; }
        Parameter this[object Index] { get; }
    }

    public interface ITechnologyUtility
    {
        ITechnology CreateTechnology([In] espTechnologyType TechnologyType, [In] espUnitType Unit);
        bool IsTool([In] espTechnologyType TechnologyType);
        stdole.IPictureDisp Icon([In] espTechnologyType TechnologyType, [In] bool IsDirty, [In] int Size);
        Array OpenProcess([In] string FileName);
        void SaveProcess([In] object Technologies, [In] string FileName);
        ITechnology CurrentEditTechnology { get; set; }
        bool TechPageShowCustomTab { get; set; }
        object UTechno { get; }
        int Edit([In] object Technology, [In] int hWnd, [In] espTechEditType TechEditType);
        void FireTechnologyDefaults([In] object Technology);
        void FireOnEdit([In] object Technology, [In] espTechEditType TechEditType, ref bool Override, ref int ResultCode);
        bool IsToolValid([In] object Tool, [In] object Technology, [In] int ClCode);
        bool IsToolValidForOperation([In] espTechnologyType OperationType, [In] espToolType ToolType, [In, Optional] object Tool);
        espToolType ToolTypeFromTechnologyType([In] espTechnologyType TechnologyType);
        espTechnologyType TechnologyTypeFromToolType([In] object ToolType);
        double GetDrillChamferDepth([In] object Tool, [In] object Angle);
        int ComputeThreadPassNumberFromStartDepth([In] int InfeedType, [In] double Depth, [In] double LastDepth, [In] double FirstDepth);
        double ComputeThreadStartDepthFromPassNumber([In] int InfeedType, [In] double Depth, [In] double LastDepth, [In] int Passes);
        EDMMACHINEDATA GetEdmMachineData([In] object Technology, [In] int ClCode);
        void SetEdmMachineData([In] object Technology, [In] int ClCode, [In] EDMMACHINEDATA Data);
    }

    public interface IFlyout
    {
        Array GetValues([In] int ClCode);
    }

    // The tool geometry of a technology: its segments and arcs.
    public interface IGeometry : IEnumerable
    {
        int Count { get; }
        object this[object Index] { get; }
        void Add([In] object Element);
    }

    public interface Technology : ITechnology, _ITechnologyEvents_Event { }
    public interface Parameter : IParameter, _IParameterEvents_Event { }
    public interface Tool : ITechnology
    {
        string ToolID { get; set; }
        espToolType ToolStyle { get; }
        int SimulationColor { get; set; }
    }

    public interface Flyout : IFlyout { }

    // A bull-nose mill: a tool with a side angle.
    public interface ToolMillBullNose : Tool
    {
        double ToolAngle { get; }
    }

    public interface ToolMillUndercutMill : Tool
    {
        double ToolDiameter { get; }
        double ToolRadius { get; }
    }

    [ComImport, Guid("5B0F7E1A-3C55-4E0B-9A61-2D3C4B5A6F70"), CoClass(typeof(TechnologyUtilityClass))]
    public interface TechnologyUtility : ITechnologyUtility, _ITechnologyUtilityEvents_Event
    {
        // The same events again, as the host raises them to the technology page (ib_: in-browser).
        event _ITechnologyUtilityEvents_OnConfigEventHandler ib_OnConfig;
        event _ITechnologyUtilityEvents_OnEditEventHandler ib_OnEdit;
        event _ITechnologyUtilityEvents_OnExpressionBuilderEventHandler ib_OnExpressionBuilder;
        event _ITechnologyUtilityEvents_OnExpressionDebugEventHandler ib_OnExpressionDebug;
        event _ITechnologyUtilityEvents_OnGetDefaultsEventHandler ib_OnGetDefaults;
        event _ITechnologyUtilityEvents_OnGetMaterialsEventHandler ib_OnGetMaterials;
        event _ITechnologyUtilityEvents_OnGetStationsEventHandler ib_OnGetStations;
        event _ITechnologyUtilityEvents_OnGetTurretsEventHandler ib_OnGetTurrets;
        event _ITechnologyUtilityEvents_OnGetTypeOfCutsEventHandler ib_OnGetTypeOfCuts;
        event _ITechnologyUtilityEvents_OnItemMenuEventHandler ib_OnItemMenu;
        event _ITechnologyUtilityEvents_OnPageMenuEventHandler ib_OnPageMenu;
    }

    // A name and its value, as the host's dynamic enumerations list them.
    public struct NameValuePair
    {
        public string Name;
        public object Value;
    }

    // One parameter of a technology, as GetParameters/SetParameters exchange them.
    public struct ParamStruct
    {
        public int ClCode;
        public string Name;
        public string Caption;
        public object Value;
        public string Expression;
        public espTechItemSourceType Source;
        public espTechnologyCodeType TechnologyCodeType;
        public bool Hidden;
        public bool Locked;
        public bool InternalLocked;
        public bool LockValue;
    }

    // One item of a parameter's fly-out list.
    public struct FLYOUTITEM
    {
        public string Caption;
        public object Value;
        public stdole.IPictureDisp Bitmap;
    }

    // One cell of an EDM cut-data table.
    public struct CUTDATACELL
    {
        public int RowIndex;
        public string RowKey;
        public string Key;
        public string Value;
    }

    // The EDM machine data a wire technology refers to.
    public struct EDMMACHINEDATA
    {
        public string FileName;
        public string FileSource;
        public string FileVersion;
        public string DataVersion;
        public string Source;
        public string Manufacturer;
        public string MachineName;
        public string MachineAlias;
        public string Control;
        public string ControlAlias;
        public espUnitType DataUnit;
        public KEYVALUEPAIR[] Conditions;
        public KEYVALUEPAIR[] CutInfo;
        public CUTDATACELL[] CutData;
    }
}
