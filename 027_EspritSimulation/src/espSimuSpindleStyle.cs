/*
 * Spindle style codes, OD as 1 and ID as 2, so the zero default matches neither.
 */
namespace EspritSimulation
{
    #pragma warning disable 1591

    public enum espSimuSpindleStyle
    {
        
        espSimuSpindleStyleOD = 1,
        
        espSimuSpindleStyleID = 2,
    }
}
    #pragma warning restore 1591
