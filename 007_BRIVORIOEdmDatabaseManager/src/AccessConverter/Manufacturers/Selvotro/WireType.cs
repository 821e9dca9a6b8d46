/*
 * Loads the Material Type rows whose WireID equals this wire type's Id in text form. Each row's
 * column 0 is parsed as a Guid and column 1 is read as text. Each row becomes a Material, which
 * receives this Id as its parent and the same open connection, so the whole tree below a wire type
 * is built as a side effect of constructing it. Errors are rethrown wrapped with the table name,
 * and the reader is always closed.
 */
using System;
using System.Collections.Generic;
using System.Data.OleDb;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Selvotro
{
    /// <summary>
    /// One Selvotro wire type. Constructing it loads all of its materials straight away.
    /// </summary>
    internal class WireType
    {
        List<Material> _materials;
        internal WireType(Guid machineid, Guid id, string value, ref OleDbConnection conn)
        {
            MachineId = machineid;
            Value = value;
            Id = id;

            // Called after Id is assigned, because Id is the query filter and the parent id given
            // to each material.
            PopulateMaterials(ref conn);
        }

        public List<Material> Materials
        {
            // Lazily creates the list, so an empty result still yields an empty list rather than
            // null.
            get { return _materials ?? (_materials = new List<Material>()); }
            set { _materials = value; }
        }

        public Guid Id { get; set; }
        public Guid MachineId { get; set; }
        public string Value { get; set; }

        internal void PopulateMaterials(ref OleDbConnection oleDbConnection)
        {
            OleDbDataReader reader = null;
            // The table name contains a space, so it must stay in square brackets.
            string sqlselect = "Select * FROM [Material Type] Where WireID = ?";

            OleDbCommand command;

            try
            {
                command = new OleDbCommand(sqlselect, oleDbConnection);
                command.Parameters.AddWithValue("@WireID", Id.ToString());
                reader = command.ExecuteReader();
            }
            catch (Exception e)
            {
                throw new Exception("Error executing query on Material Type table:" + Environment.NewLine + Environment.NewLine + sqlselect, e);
            }

            try
            {
                if (reader != null)
                    while (reader.Read())
                    {
                        // A row whose first column is not a Guid string makes the Guid constructor
                        // throw, which is wrapped below.
                        var id = new Guid(reader.GetString(0));
                        string value = reader.GetString(1);

                        // The open connection is handed on while this reader is still open.
                        Materials.Add(new Material(Id, id, value, ref oleDbConnection));
                    }
            }
            catch (Exception e)
            {
                throw new Exception("Error executing reader on Material Type table:", e);
            }
            finally
            {
                if (reader != null)
                    reader.Close();
            }
            
        }
    }
}
