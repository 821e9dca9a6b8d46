/*
 * Represents one wire type row, and its constructor loads the Material Type rows whose WireID
 * equals this row's Id over the caller's open connection. The first constructor argument is stored
 * as MachineId and is not used in the query. Each Material is created with this wire type's Id as
 * its parent key and with the same connection, while this reader is still open. A failure anywhere
 * in that loading escapes from the constructor.
 */
using System;
using System.Collections.Generic;
using System.Data.OleDb;
using BRIVORIO.EdmDatabaseManager.Properties;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Norrato
{
    /// <summary>
    /// Norrato wire type under a wire diameter. Building it loads its materials, and through them every
    /// lower level, over the caller's connection.
    /// </summary>
    class WireType
    {
        public List<Material> Materials
        {
            get { return _materials ?? (_materials = new List<Material>()); }
            set { _materials = value; }
        }
        private List<Material> _materials;

        public Guid Id { get; set; }

        public Guid MachineId { get; set; }

        public string Value { get; set; }

        /// <summary>
        /// The first argument becomes MachineId, and the materials query below uses the new Id.
        /// </summary>
        internal WireType(Guid machineid, Guid id, string value, ref OleDbConnection conn)
        {
            MachineId = machineid;
            Value = value;
            Id = id;

            // Runs last so that Id has been assigned before it is bound into the query.
            PopulateMaterials(ref conn);
        }

        internal void PopulateMaterials(ref OleDbConnection oleDbConnection)
        {

            OleDbDataReader oleReader = null;

            string query = "Select * FROM [Material Type] Where WireID = ?";

            OleDbCommand oleCmd;
            try
            {
                oleCmd = new OleDbCommand(query, oleDbConnection);
                // The brackets are required because the table name contains a space. The ? is
                // bound by position, with the Id passed as text.
                oleCmd.Parameters.AddWithValue("WireID", Id.ToString());
                oleReader = oleCmd.ExecuteReader();

            }
            catch (Exception exc)
            {
                throw new Exception("Error executing query on Material Type table:" + Environment.NewLine + Environment.NewLine + query, exc);
            }
            try
            {
                if (oleReader != null)
                {
                    while (oleReader.Read())
                    {
                        //Since Id is required, we'll use its result to determin success/failure and its event to set up the message.
                        var itemId = new Guid(oleReader.GetString(0));
                        var itemValue = oleReader.GetString(1);
                        // Rows are appended, so calling PopulateMaterials again adds every
                        // material a second time.
                        Materials.Add(new Material(Id, itemId, itemValue, ref oleDbConnection));
                    }
                }
            }
            catch (Exception exc)
            {
                throw new Exception("Error executing reader on Material Type table:", exc);
            }
            finally
            {
                if (oleReader != null)
                {
                    oleReader.Close();
                }
            }
        }
    }
}
