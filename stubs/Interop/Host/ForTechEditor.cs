// Stand-in for the CAM host: what the technology editor (023) needs of it besides the plain
// objects: the licence request the application hands to add-ins that check out a licence of
// their own (it names no licence server here, and the licence system refuses anyway), the
// parameter flag that locks a parameter for good, and the cutter compensations of a technology.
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
