/*
 * Opens the machine's Access file through the Jet OLE DB provider, reads the Workpiece rows that
 * belong to this machine, and builds one Material per row. Each Material is handed the same open
 * connection by reference. The connection stays open across that whole nested load and is closed
 * only in the finally block after the loop. Any failure inside the read loop, including one thrown
 * from a Material constructor, comes back wrapped as a Workpiece reader error. The list is never
 * cleared, so calling PopulateMachine a second time adds a second copy of every material.
 */
using System;
using System.Collections.Generic;
using System.CodeDom;
using System.Data.OleDb;
using System.Text;


namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.DalvoVia
{
    /// <summary>
    /// DalvoVia machine. It holds the path of its Access file and fills Materials only when
    /// PopulateMachine is called.
    /// </summary>
    internal class Machine : BaseMachine
    {
        private List<Material> _materials;

        internal Machine(Guid id, string name, string dataVersion,string mdbpath) 
        {
            Id = id;
            Name = name;
            DataVersion = dataVersion;
            MdbPath = mdbpath;           
        }

        #region Properties
        
        public string DataVersion { get; set; }

        public List<Material> Materials
        {
            // Creates an empty list on first read. Because the setter accepts null, assigning null
            // simply makes the next read create a fresh list.
            get { return _materials ?? (_materials = new List<Material>()); }
            set { _materials = value; }
        }

        #endregion

        #region Internal methods

        private OleDbConnection GetConnection()
        {
            OleDbConnection conn = null;
            // The data source is MdbPath concatenated as-is, so the path must point to a file the
            // Jet 4.0 provider can open.
            string connString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" + MdbPath;

            conn = new OleDbConnection(connString);
            // Returns an already-open connection. A failure here surfaces in PopulateMachine
            // wrapped with the file path.
            conn.Open();
            return conn;
        }

        /// <summary>
        /// Populates whole machine.
        /// </summary>
        public void PopulateMachine()
        {
            OleDbConnection conn = null;
            try
            {
                conn = GetConnection();
            }
            catch (Exception ex)
            {
                throw new Exception("Error connecting to database file:" + Environment.NewLine + Environment.NewLine + MdbPath, ex);
            }

            OleDbDataReader oleDbDataReader = null;
            // OLE DB binds "?" placeholders by position, so the parameter name added below is only
            // a label and the order of parameters is what counts.
            string query = "Select * FROM [Workpiece] Where MachineId = ?";
            OleDbCommand oleDbCommand;
            try
            {
                oleDbCommand = new OleDbCommand(query, conn);
                // The Guid is sent as its hyphenated text form, so MachineId is matched as a
                // string.
                oleDbCommand.Parameters.AddWithValue("@MachineId", Id.ToString());
                oleDbDataReader = oleDbCommand.ExecuteReader();
            }
            catch (Exception ex)
            {
                try
                {
                    // The finally block below is not reached on this path, so the connection is
                    // closed here. Errors from Close are swallowed so the query error stays the
                    // one that is reported.
                    conn.Close();
                }
                catch  { }
                throw new Exception("Error executing query on Workpiece table:" + Environment.NewLine + Environment.NewLine + query, ex);
            }

            Guid id;
            string value;
            try
            {
                if (oleDbDataReader != null)
                    while(oleDbDataReader.Read())
                    {
                        try
                        {
                            // SELECT * makes these column positions depend on the table layout:
                            // column 0 must hold Guid text and column 1 must hold a string.
                            id = new Guid(oleDbDataReader.GetString(0));
                            value = oleDbDataReader.GetString(1);
                            // The machine's Id is passed as the parent id.
                            Materials.Add(new Material(Id, id , value,ref conn));
                        }
                        catch (Exception ex)
                        {
                            throw ex;
                        }
                    }
            }
            catch (Exception ex)
            {
                throw new Exception("Error executing reader on Workpiece table:", ex);
            }
            finally
            {
                if (oleDbDataReader != null)
                    oleDbDataReader.Close();
                // Runs after every nested Material has finished, so nested objects must not close
                // the shared connection themselves.
                conn.Close();
            }

        }
        #endregion
    }
}
