// Stand-in for the CAM host's API (namespace EspritSimulation): the coclass interfaces and
// interfaces that the interop folder 027 and the parts name but no file declares.
using System;
using System.Collections;
using System.Runtime.InteropServices;

namespace EspritSimulation
{
    public interface ISimuAssembly
    {
    }

    public interface SimuStation
    {
    }

    [ComImport, Guid("7D2B0C11-4E53-4A8E-9C1F-2B3D4E5F6A01"), CoClass(typeof(CamHost.HostFullSimu))]
    public interface FullSimu : IFullSimu, _ISimuEvents_Event { }
    public interface Rapid3Simu : IRapid3Simu, _ISimuEvents_Event { }
    public interface Rapid45Simu : IRapid45Simu, _ISimuEvents_Event { }
    public interface SimuClamp : ISimuClamp { }
    [ComImport, Guid("7D2B0C11-4E53-4A8E-9C1F-2B3D4E5F6A02"), CoClass(typeof(CamHost.HostSimuFixture))]
    public interface SimuFixture : ISimuFixture { }
    public interface SimuHexapodAxis : ISimuHexapodAxis { }
    [ComImport, Guid("7D2B0C11-4E53-4A8E-9C1F-2B3D4E5F6A03"), CoClass(typeof(CamHost.HostSimuProfile))]
    public interface SimuProfile : ISimuProfile { }

    [ComImport, Guid("7D2B0C11-4E53-4A8E-9C1F-2B3D4E5F6A04"), CoClass(typeof(CamHost.HostSimuTurningToolHolder))]
    public interface SimuTurningToolHolder : ISimuToolHolder { }
    public interface SimuStock : ISimuStock { }
    public interface SimuTarget : ISimuTarget { }
    public interface SimuView : ISimuView { }
    public interface SimuWireTool : ISimuWireTool { }
    public interface SimuWireToolHolder : ISimuWireToolHolder { }
    public interface Internal : ISimuToolInternal { }
}
