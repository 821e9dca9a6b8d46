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

    public interface FullSimu : IFullSimu, _ISimuEvents_Event { }
    public interface Rapid3Simu : IRapid3Simu, _ISimuEvents_Event { }
    public interface Rapid45Simu : IRapid45Simu, _ISimuEvents_Event { }
    public interface SimuClamp : ISimuClamp { }
    public interface SimuFixture : ISimuFixture { }
    public interface SimuHexapodAxis : ISimuHexapodAxis { }
    public interface SimuProfile : ISimuProfile { }
    public interface SimuStock : ISimuStock { }
    public interface SimuTarget : ISimuTarget { }
    public interface SimuView : ISimuView { }
    public interface SimuWireTool : ISimuWireTool { }
    public interface SimuWireToolHolder : ISimuWireToolHolder { }
    public interface Internal : ISimuToolInternal { }
}
