/*
 * Rapid45 milling type codes for the COM library.
 */
namespace EspritSimulation
{
    #pragma warning disable 1591

    public enum espSimuRapid45MillingType
    {
        
        /// <summary>
        /// Values start at 1, so a zero default is not a member.
        /// </summary>
        espSimuRapid45MillingType2D = 1,
        
        espSimuRapid45MillingType3D = 2,
        
        espSimuRapid45MillingTypeIndex = 3,
    }
}
    #pragma warning restore 1591
