// Stand-in for the CAM host: what the technology editor (023) needs of it besides the plain
// objects: the licence request the application hands to add-ins that check out a licence of
// their own (it names no licence server here, and the licence system refuses anyway), the
// parameter flag that locks a parameter for good, the cutter compensations of a technology, the
// configuration's custom-tab setting, the document's refresh without arguments and its view
// window (whose handle the host program hands in), a parameter's value as its page shows it.
using System;
using EspritConstants;

namespace EspritConstants
{
    // Bits of a parameter's Flag; the page treats bit 4 (read only) as always locked.
    public enum espParameterFlag { espParamFlagAlwaysLocked = 4 }

    // The cutter compensation of a milling technology (parameter 228).
    public enum espCutterComp { espCutterCompNone, espCutterCompLeft, espCutterCompRight }
}

namespace CamHost
{
    public partial class HostApplication
    {
        private DPTechnology.SecSystem.SecInterfaces.IDptSecLicenseRequest licenseRequest;

        // The licence request of the host's own checkout: no server is configured here.
        public object LicenseRequest => licenseRequest ?? (licenseRequest = new DPTechnology.SecSystem.SecClasses.CDptSecLicenseRequest());
    }
}

namespace Esprit
{
    public partial class ApplicationClass
    {
        extern object IDualApplication.LicenseRequest { get; }
    }
}

namespace ValvaFen
{
    public partial class ParameterClass
    {
        // The value as the technology page shows it; the stand-in shows lengths in the
        // technology's own unit, so it is the value itself.
        public object DisplayValue => Value;
    }
}

namespace CamHost
{
    public partial class HostConfiguration
    {
        // Whether technology pages show the tab of the parameters the user added.
        public bool TechPageShowCustomTab { get; set; } = true;
    }
}

namespace CamHost
{
    public partial class HostDocument
    {
        // The refresh of the whole document, as the host's scripts call it without arguments.
        public void Refresh() => Refresh(Type.Missing, Type.Missing);
    }

    // The document's view windows: the host stand-in shows one, its list of the document's objects
    // (it stands in for the graphics window), whose handle the program hands in.
    public partial class HostWindows : Esprit.IWindows
    {
        private readonly HostWindow window;

        public HostWindows(int hwnd)
        {
            window = new HostWindow { HWND = hwnd };
        }

        public Esprit.Window ActiveWindow => window;

        public System.Collections.IEnumerator GetEnumerator() => new[] { window }.GetEnumerator();
        public Esprit.Window Add(string Name) => throw new NotSupportedException("IWindows.Add is not done by the CAM host stand-in.");
        public void Remove(object Index) => throw new NotSupportedException("IWindows.Remove is not done by the CAM host stand-in.");
        public void Arrange(espWindowArrangement ArrangeStyle) => throw new NotSupportedException("IWindows.Arrange is not done by the CAM host stand-in.");
    }

    public partial class HostWindow : Esprit.Window
    {
        public int HWND { get; set; }

        public void Fit() => throw new NotSupportedException("IWindow.Fit is not done by the CAM host stand-in.");
        public void Refresh() => throw new NotSupportedException("IWindow.Refresh is not done by the CAM host stand-in.");
        public void Zoom(double Scale, object center) => throw new NotSupportedException("IWindow.Zoom is not done by the CAM host stand-in.");
        public void ZoomOut() => throw new NotSupportedException("IWindow.ZoomOut is not done by the CAM host stand-in.");
        public void Pan(Esprit.Point position1, Esprit.Point position2) => throw new NotSupportedException("IWindow.Pan is not done by the CAM host stand-in.");
        public void ZoomArea(Esprit.Point corner1, Esprit.Point corner2) => throw new NotSupportedException("IWindow.ZoomArea is not done by the CAM host stand-in.");
        public void Rotate(double Angle1, double Angle2, double Angle3) => throw new NotSupportedException("IWindow.Rotate is not done by the CAM host stand-in.");
        public void SetView(espView View) => throw new NotSupportedException("IWindow.SetView is not done by the CAM host stand-in.");
        public void SetActiveView() => throw new NotSupportedException("IWindow.SetActiveView is not done by the CAM host stand-in.");
        public void AttachSimulationView(object SimuView) => throw new NotSupportedException("IWindow.AttachSimulationView is not done by the CAM host stand-in.");
        public bool GetMask(espViewMaskType ViewMask) => throw new NotSupportedException("IWindow.GetMask is not done by the CAM host stand-in.");
        public void SetMask(espViewMaskType ViewMask, bool newVal) => throw new NotSupportedException("IWindow.SetMask is not done by the CAM host stand-in.");
        public void BeginDynamics() => throw new NotSupportedException("IWindow.BeginDynamics is not done by the CAM host stand-in.");
        public void EndDynamics() => throw new NotSupportedException("IWindow.EndDynamics is not done by the CAM host stand-in.");
    }
}
