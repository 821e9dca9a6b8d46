/*
 * Contract for a table column: its key, caption, visibility and data type.
 */
namespace BRIVORIO.EdmDatabaseManager.Manager.Model
{
    public interface IColumn
    {
        string Key { get; set; }
        string Caption { get; set; }
        bool Visible { get; set; }
        DataType DataType { get; set; }
    }
}
