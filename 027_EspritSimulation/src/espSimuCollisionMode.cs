/*
 * Collision-checking modes as integer codes shared with the COM library.
 */
namespace EspritSimulation
{
    #pragma warning disable 1591

    public enum espSimuCollisionMode
    {
        
        /// <summary>
        /// Numbering starts at 1, so default(espSimuCollisionMode), which is 0, names no member.
        /// </summary>
        espSimuCollisionModeDisabled = 1,
        
        espSimuCollisionModeToolStock = 2,
        
        espSimuCollisionModeToolStockHolder = 3,
        
        espSimuCollisionModeFull = 4,
        
        espSimuCollisionModeSlugRemoval = 5,
        
        espSimuCollisionModeCuttingOnly = 6,
    }
}
    #pragma warning restore 1591
