/*
 * Loads one machining-type entry and then every NozzlePosition row whose MachiningTypeId matches
 * its Id, creating one Nozzle per row. Each Nozzle is built with the same open connection while
 * this reader is still open, so the tree is loaded depth-first. Failures are wrapped with the
 * table name, and the query failure also carries the SQL text.
 */
using System;
using System.Data.OleDb;
using System.Collections.Generic;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Dordatra
{
    internal class MachiningType
    {
        private List<Nozzle> _nozzles;

        /// <summary>
        /// Loading starts in the constructor, so a finished MachiningType already holds its
        /// nozzles.
        /// </summary>
        internal MachiningType(Guid materialid, Guid id, string value, ref OleDbConnection conn)
        {
            MaterialId = materialid;
            Value = value;
            Id = id;
            PopulateCleaningTypes(ref conn);
        }

        public Guid Id { get; set; }

        public Guid MaterialId { get; set; }

        public string Value { get; set; }

        public List<Nozzle> Nozzles
        {
            get { return _nozzles ?? (_nozzles = new List<Nozzle>()); }
            set { _nozzles = value; }
        }

        /// <summary>
        /// Fills Nozzles from the NozzlePosition table. Rows are appended, so calling it twice
        /// duplicates them.
        /// </summary>
        internal void PopulateCleaningTypes(ref OleDbConnection oleDbConnection)
        {
            OleDbDataReader oleDbDataReader = null;
            String sSql = "Select * FROM [NozzlePosition] Where MachiningTypeId = '" + Id.ToString() + "'";

            try
            {
                OleDbCommand oleDbCommand = new OleDbCommand(sSql, oleDbConnection);
                oleDbDataReader = oleDbCommand.ExecuteReader();
            }
            catch (Exception ex)
            {
                throw new Exception("Error executing query on NozzlePosition table:" + Environment.NewLine + Environment.NewLine + sSql, ex);
            }

            try
            {
                if (oleDbDataReader != null)
                {
                    Guid guid;
                    string sValue;

                    while (oleDbDataReader.Read())
                    {
                        // Columns 0 and 1 are read as text. The first must parse as a Guid, and a
                        // DBNull in either column aborts the load with a wrapped reader error.
                        guid = new Guid(oleDbDataReader.GetString(0));
                        sValue = oleDbDataReader.GetString(1);

                        // The Nozzle constructor receives the connection while this reader is
                        // open, so any queries it makes run nested inside this loop.
                        Nozzles.Add(new Nozzle(Id, guid, sValue, ref oleDbConnection));
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception("Error executing reader on NozzlePosition table:", ex);
            }
            finally
            {
                if (oleDbDataReader != null)
                    oleDbDataReader.Close();
            }
        }
    }
}
