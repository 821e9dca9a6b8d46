/*
 * Maps booleans and the application's enums to fixed display text. Manufacturer values that are
 * not listed throw, while unknown DataType and SystemUnit values fall back to a default string.
 */
using System;

namespace BRIVORIO.EdmDatabaseManager
{
    public static class EnumToString
    {
        public static string GetBoolString(bool val)
        {
            // Gives the same text as bool.ToString, but without depending on any framework
            // formatting.
            return val ? "True" : "False";
        }

        /// <summary>
        /// Values not handled by the switch, such as an integer cast to Manufacturer, throw
        /// ArgumentOutOfRangeException.
        /// </summary>
        public static string GetManufacturerString(Manufacturer manufacturer)
        {
            switch (manufacturer)
            {
                case Manufacturer.DalvoVia:
                    return "DalvoVia";
                case Manufacturer.Selvotro:
                    return "Selvotro";
                case Manufacturer.Mitsubishi:
                    return "Mitsubishi";
                case Manufacturer.NorratoArion:
                    // This is the only name whose display text differs from the enum member,
                    // because it adds a space.
                    return "Norrato Arion";
                case Manufacturer.Dordatra:
                    return "Dordatra";
                default:
                    throw new ArgumentOutOfRangeException("manufacturer");
            }
        }

        public static string GetDataTypeString(DataType dataType)
        {
            switch (dataType)
            {
                case DataType.Integer:
                    return "Integer";
                case DataType.Double:
                    return "Double";
                case DataType.String:
                    return "String";
                default:
                    // Unlisted values return "String" instead of throwing.
                    return "String";
            }
        }

        public static string GetDataUnitString(SystemUnit sysunit)
        {
            switch (sysunit)
            {
                case SystemUnit.Inch:
                    return "Inch";
                case SystemUnit.Metric:
                    return "Metric";
                default:
                    // Unlisted units fall back to "Inch".
                    return "Inch";
            }
        }
    }
}
