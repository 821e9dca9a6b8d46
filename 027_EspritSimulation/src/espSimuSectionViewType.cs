/*
 * Section view codes, running from the full view through quarter and half cuts.
 */
namespace EspritSimulation
{
    #pragma warning disable 1591

    public enum espSimuSectionViewType
    {
        
        /// <summary>
        /// Full is 0, so a default espSimuSectionViewType value selects espSimSectionViewFull.
        /// </summary>
        espSimSectionViewFull = 0,
        
        espSimSectionViewTopFrontQuarter = 1,
        
        espSimSectionViewFrontHalf = 2,
        
        espSimSectionViewBottomBackQuarter = 3,
        
        espSimSectionViewBackHalf = 4,
    }
}
    #pragma warning restore 1591
