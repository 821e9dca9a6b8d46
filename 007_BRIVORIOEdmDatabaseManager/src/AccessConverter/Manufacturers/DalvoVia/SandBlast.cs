/*
 * Loads a sand-blast node and, through PopulateNozzles, the nozzle rows that reference it in an
 * OLE DB database, building one Nozzle child per row. The constructor stores its identifiers
 * before it queries, so Id is already set when the query runs, and the connection passed in must
 * be open.
 */
using System;
using System.Collections.Generic;
using System.Data.OleDb;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.DalvoVia {
    /// <summary>
    /// DalvoVia sand-blast node. Construction immediately loads its Nozzles from the NozzleType
    /// table.
    /// </summary>
    class SandBlast {
        internal SandBlast(Guid processid, Guid id, string value, ref OleDbConnection conn) {
            this.ProcessId = processid;
            this.Value = value;
            this.Id = id;
            this.PopulateNozzles(ref conn);
        }

        private List<Nozzle> _nozzles;

        public Guid Id { get; set; }
        public Guid ProcessId { get; set; }
        public string Value { get; set; }

        public List<Nozzle> Nozzles {
            get {
                return _nozzles ?? (_nozzles = new List<Nozzle>());
            }
            set {
                _nozzles = value;
            }
        }

        internal void PopulateNozzles(ref OleDbConnection oleDbConnection) {
            OleDbDataReader reader = null;
            // OLE DB binds ? placeholders by position, not by name, so the single parameter added
            // below fills it, and the Id is sent as its string form.
            string sqlCommandStr = "Select * FROM [NozzleType] Where SandBlastID = ?";
            OleDbCommand command;
            try {
                command = new OleDbCommand(sqlCommandStr, oleDbConnection);
                command.Parameters.AddWithValue("@SandBlastID", this.Id.ToString());
                reader = command.ExecuteReader();
            }
            catch (Exception ex) {
                throw new Exception("Error executing query on NozzleType table:" + Environment.NewLine + Environment.NewLine + sqlCommandStr, ex);
            }
            try {
                if (reader != null) {
                    while (reader.Read()) {
                        // Columns are read by ordinal: column 0 must hold a GUID string and column
                        // 1 the display value; a malformed GUID throws and is rewrapped below.
                        var id = new Guid(reader.GetString(0));
                        var v = reader.GetString(1);
                        this.Nozzles.Add(new Nozzle(Id, id, v, ref oleDbConnection));
                    }
                }
            }
            catch (Exception ex) {
                throw new Exception("Error executing reader  on NozzleType table:", ex);
            }
            finally {
                // Closing here releases the reader even when a row fails to parse.
                if (reader != null)
                    reader.Close();
            }
        }

    }
}
