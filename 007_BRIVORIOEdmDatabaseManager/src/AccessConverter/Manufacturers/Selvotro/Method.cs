/*
 * Loads one method entry and then every Workpiece Thickness row whose MachiningMethodID matches
 * its Id, creating one MaterialThickness per row through the same open connection. Loading starts
 * in the constructor and continues depth-first through the nested constructors. Failures are
 * wrapped with a table name, and the query failure also carries the SQL text.
 */
using System;
using System.Data.OleDb;
using System.Collections.Generic;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Selvotro
{
    internal class Method
    {
        private List<MaterialThickness> _materialThicknesses;

        /// <summary>
        /// Construction performs the database load, so the connection passed in must already be
        /// open.
        /// </summary>
        internal Method(Guid materialid, Guid id, string value, ref OleDbConnection conn)
        {
            MaterialId = materialid;
            Value = value;
            Id = id;
            PopulateTapers(ref conn);
        }

        public Guid Id { get; set; }

        public Guid MaterialId { get; set; }

        public string Value { get; set; }

        public List<MaterialThickness> MaterialThicknesses
        {
            get { return _materialThicknesses ?? (_materialThicknesses = new List<MaterialThickness>()); }
            set { _materialThicknesses = value; }
        }

        /// <summary>
        /// Fills MaterialThicknesses from the Workpiece Thickness table. Rows are appended, so
        /// calling it twice duplicates them.
        /// </summary>
        internal void PopulateTapers(ref OleDbConnection oleDbConnection)
        {
            OleDbDataReader oleDbDataReader = null;
            // This entry's Id is compared as quoted Guid text against MachiningMethodID.
            String sSql = "Select * FROM [Workpiece Thickness] Where MachiningMethodID = '" + Id.ToString() + "'";

            try
            {
                OleDbCommand oleDbCommand = new OleDbCommand(sSql, oleDbConnection);
                oleDbDataReader = oleDbCommand.ExecuteReader();
            }
            catch (Exception ex)
            {
                throw new Exception("Error executing query on Standard Cuts table:" + Environment.NewLine + Environment.NewLine + sSql, ex);
            }

            try
            {
                if (oleDbDataReader != null)
                {
                    Guid guid;
                    string sValue;

                    while (oleDbDataReader.Read())
                    {
                        // Column 0 must be Guid text and column 1 is the value text. A DBNull in
                        // either column aborts the load.
                        guid = new Guid(oleDbDataReader.GetString(0));
                        sValue = oleDbDataReader.GetString(1);

                        // Each MaterialThickness is constructed while this reader is open, so its
                        // own queries run nested inside this loop.
                        MaterialThicknesses.Add(new MaterialThickness(Id, guid, sValue, ref oleDbConnection));
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception("Error executing reader on Standard Cuts table:", ex);
            }
            finally
            {
                if (oleDbDataReader != null)
                    oleDbDataReader.Close();
            }
        }
    }
}
