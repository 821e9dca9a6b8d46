/*
 * Defines a keyed cut info entry with settable visibility and data type.
 */
namespace BRIVORIO.EdmDatabaseManager.Manager.Model
{
    public interface ICutInfoDefiniiton
    {
        string Key { get; set; }

        bool Visible { get; set; }

        DataType DataType { get; set; }
    }
}
