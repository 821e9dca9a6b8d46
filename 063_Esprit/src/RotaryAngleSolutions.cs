/*
 * Holds a primary and a secondary rotary solution, each a solution type plus two angles, laid out
 * sequentially with 8-byte packing to match the native struct.
 */
namespace Esprit {
    using System.Runtime.InteropServices;
    using EspritConstants;
    
    
    [StructLayout(LayoutKind.Sequential, Pack=8)]
    public struct RotaryAngleSolutions {
        
        public espRotarySolutionType PrimaryType;
        
        public double PrimaryAngle1;
        
        public double PrimaryAngle2;
        
        public espRotarySolutionType SecondaryType;
        
        public double SecondaryAngle1;
        
        public double SecondaryAngle2;
    }
}
