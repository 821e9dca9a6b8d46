/*
 * Shared enumerations: the unit system, the supported manufacturer, and the data type of a
 * column's values.
 */
using BRIVORIO.Wpf.Common;

namespace BRIVORIO.EdmDatabaseManager
{
    public enum SystemUnit
    {
        Inch = 70, 
        Metric = 71 
    }

    public enum Manufacturer
    {
        Unknown = 0,
        DalvoVia = 1,
        Selvotro = 2,
        Mitsubishi = 3,
        NorratoArion = 4,
        Dordatra = 5
    }

    public enum DataType
    {
        Integer = 0,
        Double = 1,
        String = 2
    }
}
