/*
 * Loads one angle entry and then every Tolerance row whose AngleID matches its Id, creating one
 * Tolerance per row through the same open connection. Loading starts in the constructor and
 * proceeds depth-first. Failures are wrapped with the table name, and the query failure also
 * carries the SQL text.
 */
using System;
using System.Data.OleDb;
using System.Collections.Generic;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Selvotro
{
    internal class Angle
    {
        private List<Tolerance> _tolerance;

        /// <summary>
        /// Construction performs the database load, so the connection must already be open.
        /// </summary>
        internal Angle(Guid processid, Guid id, string value, ref OleDbConnection conn)
        {
            ProcessId = processid;
            Value = value;
            Id = id;
            PopulateMaterialThicknesses(ref conn);
        }

        public Guid Id { get; set; }

        public Guid ProcessId { get; set; }

        public string Value { get; set; }

        public List<Tolerance> Tolerances
        {
            get { return _tolerance ?? (_tolerance = new List<Tolerance>()); }
            set { _tolerance = value; }
        }

        /// <summary>
        /// Fills Tolerances from the Tolerance table. Rows are appended, so calling it twice
        /// duplicates them.
        /// </summary>
        internal void PopulateMaterialThicknesses(ref OleDbConnection oleDbConnection)
        {
            OleDbDataReader oleDbDataReader = null;
            // This entry's Id is compared as quoted Guid text against the AngleID column.
            String sSql = "Select * FROM [Tolerance] Where AngleID = '" + Id.ToString() + "'";

            try
            {
                OleDbCommand oleDbCommand = new OleDbCommand(sSql, oleDbConnection);
                oleDbDataReader = oleDbCommand.ExecuteReader();
            }
            catch (Exception ex)
            {
                throw new Exception("Error executing query on Tolerance table:" + Environment.NewLine + Environment.NewLine + sSql, ex);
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

                        // Each Tolerance is constructed while this reader is still open.
                        Tolerances.Add(new Tolerance(Id, guid, sValue, ref oleDbConnection));
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception("Error executing reader on Tolerance table:", ex);
            }
            finally
            {
                if (oleDbDataReader != null)
                    oleDbDataReader.Close();
            }
        }
    }
}
