/*
 * Holds one machine that was read from the file, and builds its list of machining fluids only when
 * PopulateMachine is called. The list comes from the MachiningFluid rows whose MachineId matches
 * this Id. PopulateMachine opens its own connection from MdbPath, so it does not depend on
 * whatever connection created the machine. Each MachiningFluid is built with that connection while
 * the fluid reader is open, and the connection is closed only after the last fluid.
 */
using System;
using System.Collections.Generic;
using System.Data.OleDb;
using BRIVORIO.EdmDatabaseManager.Properties;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Dordatra
{
    /// <summary>
    /// Dordatra machine. PopulateMachine builds its fluid tree on a connection it opens and closes
    /// itself.
    /// </summary>
    class Machine : BaseMachine
    {
        public List<MachiningFluid> MachiningFluids
        {
            get { return _machiningFluids ?? (_machiningFluids = new List<MachiningFluid>()); }
            set { _machiningFluids = value; }
        }
        private List<MachiningFluid> _machiningFluids;

        internal Machine(Guid id, string name, string control, string mdbpath)
        {
            this.Id = id;
            this.Name = name;
            this.Control = control;
            this.MdbPath = mdbpath;
        }

        public string Control { get; set; }


        /// <summary>
        /// Throws if the file cannot be opened. The caller owns the returned open connection and
        /// must close it.
        /// </summary>
        private OleDbConnection GetConnection()
        {
            OleDbConnection connection = null;

            connection = new OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" + MdbPath);
            connection.Open();
            return connection;
        }

        /// <summary>
        /// Results are appended to MachiningFluids, so a second call adds each fluid again. A
        /// failure to open is wrapped with the path. A query failure closes the connection before
        /// rethrowing. A failure while reading rows or building fluids is wrapped with the reader
        /// message, and the finally closes both the reader and the connection.
        /// </summary>
        public void PopulateMachine()
        {
            OleDbConnection oleDbConnection = null;
            try
            {
                oleDbConnection = GetConnection();
            }
            catch (Exception e)
            {
                throw new Exception("Error connecting to database file:" + Environment.NewLine + Environment.NewLine + MdbPath, e);
            }

            OleDbDataReader oleReader = null;

            string query = "Select * FROM [MachiningFluid] Where MachineId = ?";

            OleDbCommand oleCmd;
            try
            {
                oleCmd = new OleDbCommand(query, oleDbConnection);
                oleCmd.Parameters.AddWithValue("MachineId", Id.ToString());
                oleReader = oleCmd.ExecuteReader();
            }
            catch (Exception exc)
            {
                // Closing is best effort, so an error from Close cannot replace the query error
                // thrown below.
                try { oleDbConnection.Close(); }
                catch { }
                throw new Exception("Error executing query on MachiningFluid table:" + Environment.NewLine + Environment.NewLine + query, exc);
            }
            try
            {
                if (oleReader != null)
                {
                    while (oleReader.Read())
                    {
                        try
                        {
                            //Since Id is required, we'll use its result to determin success/failure and its event to set up the message.
                            var itemId = new Guid(oleReader.GetString(0));
                            var itemValue = oleReader.GetString(1);
                            // This machine's Id is passed as the fluid's parent key. The open
                            // connection is passed by reference for the fluid's own queries.
                            MachiningFluids.Add(new MachiningFluid(Id, itemId, itemValue, ref oleDbConnection));
                            
                        }
                        catch (Exception exc)
                        {
                            throw exc;
                        }
                    }
                }
            }
            catch (Exception exc)
            {
                throw new Exception("Error executing reader on MachiningFluid table:", exc);
            }
            finally
            {
                if (oleReader != null)
                {
                    oleReader.Close();
                }
                oleDbConnection.Close();
            }
        }
    }
}
