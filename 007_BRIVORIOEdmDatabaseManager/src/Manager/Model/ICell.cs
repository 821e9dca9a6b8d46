/*
 * Contract for a table cell: its key, its value and a read-only column index.
 */
namespace BRIVORIO.EdmDatabaseManager.Manager.Model
{
    public interface ICell
    {
        string Key { get; set; }
        object Value { get; set; }
        int ColumnIndex { get; }
    }
}
