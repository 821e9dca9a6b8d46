/*
 * Render mode codes shared with the COM library.
 */
namespace EspritSimulation
{
    #pragma warning disable 1591

    public enum espSimuRenderMode
    {
        
        /// <summary>
        /// Wireframe is 0, so an uninitialized espSimuRenderMode field reads as wireframe.
        /// </summary>
        espSimuRenderModeWireframe = 0,
        
        espSimuRenderModeShade = 1,
        
        espSimuRenderModeShadeOutline = 2,
        
        espSimuRenderModeHiddenLine = 3,
    }
}
    #pragma warning restore 1591
