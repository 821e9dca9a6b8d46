using System.Windows.Forms;

namespace EspritSimulation{
} // EspritSimulation
