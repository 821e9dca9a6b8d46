using System;
using System.Data.OleDb;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers
{
    /// <summary>
    /// Reads the rows of one maker table that belong to a parent, the way the converter's tree
    /// classes do: one positional parameter, errors wrapped with the query or the table name.
    /// </summary>
    internal static class AccessTable
    {
        internal static void Read(ref OleDbConnection conn, string table, string query, Guid parentId, Action<OleDbDataReader> row)
        {
            OleDbDataReader reader;
            try
            {
                var command = new OleDbCommand(query, conn);
                command.Parameters.AddWithValue("@ParentId", parentId.ToString());
                reader = command.ExecuteReader();
            }
            catch (Exception ex)
            {
                throw new Exception("Error executing query on " + table + " table:" + Environment.NewLine + Environment.NewLine + query, ex);
            }
            try
            {
                while (reader.Read())
                    row(reader);
            }
            catch (Exception ex)
            {
                throw new Exception("Error executing reader on " + table + " table:", ex);
            }
            finally
            {
                reader.Close();
            }
        }
    }
}
