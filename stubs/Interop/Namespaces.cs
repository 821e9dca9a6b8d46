// Stand-in for the CAM host's API: the small namespaces that the parts use and no file declares
// (tools, menus, add-in commands, images, strings, utility, post compiler, add-in designer).
// Classes that the parts create with New are managed classes of this library.
using System;
using System.Collections;
using System.Runtime.InteropServices;
using EspritConstants;

namespace EspritTools
{
    public enum constToolParameterType { espDiameter }

    // The document's tools, by tool ID or position.
    public interface ITools : IEnumerable
    {
        int Count { get; }
        object this[object Index] { get; }
        void Add([In] object Tool);
        void Remove([In] object Index);
        void Reorder([In] object Tools);
    }

    [ComImport, Guid("6E3A2B14-5C21-4F0D-8E71-4B2A9C3D1E01"), CoClass(typeof(ToolsClass))]
    public interface Tools : ITools, _IToolEvents_Event { }
}

namespace EspritMenus
{
    public enum espMenuItemType { espMenuItem, espMenuPopup, espMenuItemTypeCommand = espMenuItem }

    // The host's menu bar: its menus by position.
    public interface Menus : IEnumerable
    {
        int Count { get; }
        Menu this[object Index] { get; }
    }

    public interface Menu : IEnumerable
    {
        int Count { get; }
        MenuItem this[object Index] { get; }
        MenuItem Add([In] espMenuItemType Type, [In] string Caption, [In] int CommandID, [In, Optional] object Index);
        void Remove([In] object Index);
    }

    public interface MenuItem
    {
        espMenuItemType Type { get; }
        string Caption { get; set; }
        int CommandID { get; }
        bool Enabled { get; set; }
        Menu SubMenu { get; }
    }
}

namespace EspritCommands
{
    // The commands an add-in registers with the host: AddCommand returns the command ID the
    // host's menus and toolbars use, and OnCommand reports the cookie and user ID back.
    public interface IAddIn
    {
        int GetCookie();
        int AddCommand([In] int Cookie, [In] int UserId, [In] string Name);
        void DeleteCommand([In] int CommandID);
    }
    public interface AddIn : IAddIn, _IAddInEvents_Event { }
}

namespace EspritImages
{
    [ComImport, Guid("6E3A2B14-5C21-4F0D-8E71-4B2A9C3D1E02"), CoClass(typeof(EspImagesClass))]
    public interface EspImages
    {
        stdole.IPictureDisp Icon([In] espIconId IconId, [In] bool IsDirty, [In] int Size);
    }

    public enum espIconId
    {
        espFeatureChain16px,
        espFeaturePtop16px,
        espFeatureSet16px,
        espWorkCoordinate16px,
        espIconFeatureChain,
        espIconFeaturePTOP,
        espIconFeatureSet,
        espIconWorkCoordinate,
        espIMGNewFeature,
        espIMGNewDraftFeature,
        espIMGNewFreeForm,
        espIMGNewGroup,
        espIMGNewHoleFeature,
        espIMGNewMillingCutter,
        espIMGNewPtopFeature,
    }
}

namespace EspritStrings
{
    public interface EspStrings
    {
        string StringFromEnumValue([In] string EnumName, [In] object Value, [In] object Language);
    }
}

namespace EspritUtils
{
    [ComImport, Guid("6E3A2B14-5C21-4F0D-8E71-4B2A9C3D1E03"), CoClass(typeof(UtilityClass))]
    public interface Utility
    {
        string GetInstallPath();
        int GetLCIDFromEspLanguage([In] espLanguage Language);
        string GenerateUniqueName([In] string Name, [In] object ExistingNames);
        object GetAPCHost([In] object Application);
        Array OpenProcess([In] string FileName);
    }
}

namespace GPC
{
    // The post-processor compiler: compiles a post script into a post file.
    public interface IGPC
    {
        string DiagnosticFilename { get; set; }
        void Compile([In] string ScriptFileName, [In] string PostFileName);
    }
}

namespace AddInDesignerObjects
{
    // The add-in contract through which the host connects a COM add-in.
    public enum ext_ConnectMode { ext_cm_AfterStartup, ext_cm_Startup, ext_cm_External, ext_cm_CommandLine }
    public enum ext_DisconnectMode { ext_dm_HostShutdown, ext_dm_UserClosed }

    public interface IDTExtensibility2
    {
        void OnConnection([In, MarshalAs(UnmanagedType.IDispatch)] object Application, [In] ext_ConnectMode ConnectMode, [In, MarshalAs(UnmanagedType.IDispatch)] object AddInInst, [In] ref Array custom);
        void OnDisconnection([In] ext_DisconnectMode RemoveMode, [In] ref Array custom);
        void OnAddInsUpdate([In] ref Array custom);
        void OnStartupComplete([In] ref Array custom);
        void OnBeginShutdown([In] ref Array custom);
    }
}
