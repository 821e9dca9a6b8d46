/*
 * Reads every row of the Machine table in one database file into this list while the constructor
 * runs. For each row it looks up the control id in the Control table, so each Machine receives a
 * control name. Both queries share the one connection opened in the constructor; GetControl runs
 * while the Machine reader is still open and closes its own reader before it returns. The
 * connection is closed in the constructor's finally, and a machine's fluids are loaded later
 * through Machine.PopulateMachine. DataUnit and OutputUnit both start as Inch.
 */
using System;
using System.Collections.Generic;
using System.Data.OleDb;
using BRIVORIO.EdmDatabaseManager.Properties;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Dordatra

{
    /// <summary>
    /// Loads every Dordatra machine from one database file when constructed, and resolves each
    /// control name on the way. The connection is closed before the constructor returns.
    /// </summary>
    class Machines : List<Machine>
    {
        private SystemUnit _dataUnit = SystemUnit.Inch;
        private SystemUnit _outputUnit = SystemUnit.Inch;
        
        internal Machines(string mdbPath)
        {
            MdbPath = mdbPath;

            OleDbConnection oleDbConnection = null;
            try
            {
                oleDbConnection = new OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" + mdbPath);
                oleDbConnection.Open();
                PopulateMachines(ref oleDbConnection);
            }
            catch (Exception e)
            {
                // Errors from PopulateMachines and GetControl arrive already wrapped and are
                // wrapped once more here. The outermost message therefore speaks of connecting
                // even when the file opened without trouble.
                throw new Exception("Error connecting to database file:" + Environment.NewLine + Environment.NewLine + MdbPath, e);
            }
            finally
            {
                if (oleDbConnection != null)
                {
                    oleDbConnection.Close();
                }
            }
        }

        public string MdbPath { get; set; }

        public SystemUnit DataUnit
        {
            get { return _dataUnit; }
            set
            {
                if (value.Equals(DataUnit)) return;
                _dataUnit = value;
            }
        }

        public SystemUnit OutputUnit
        {
            get { return _outputUnit; }
            set
            {
                if (value.Equals(OutputUnit)) return;
                _outputUnit = value;
            }
        }

        /// <summary>
        /// Returns column 1 of the first Control row whose Id matches, or an empty string when no
        /// row matches. Any further matching rows are ignored because the loop breaks after the
        /// first one.
        /// </summary>
        private string GetControl(Guid controlId, ref OleDbConnection oleDbConnection)
        {
            OleDbDataReader oleReader = null;
            string query = "Select * FROM [Control] where Id = ?";

            string control = "";
            try
            {
                OleDbCommand oleCmd = new OleDbCommand(query, oleDbConnection);
                // The ? is bound by position, and the id is sent as text to match an Id column
                // that is read with GetString.
                oleCmd.Parameters.AddWithValue("Id", controlId.ToString());
                oleReader = oleCmd.ExecuteReader();

            }
            catch (Exception exc)
            {
                throw new Exception("Error executing query on Control table:" + Environment.NewLine + Environment.NewLine + query, exc);
            }
            try
            {
                if (oleReader != null)
                {
                    while (oleReader.Read())
                    {
                        control = oleReader.GetString(1);
                        break;
                    }
                }
            }
            catch (Exception exc)
            {
                throw new Exception("Error executing reader on Control table:", exc);
            }
            finally
            {
                if (oleReader != null)
                {
                    oleReader.Close();
                }
            }
            // An unknown control id gives an empty name rather than an error, and that empty name
            // is passed on to the Machine.
            return control;
        }

        /// <summary>
        /// Needs an open connection, which it also passes to GetControl for every row. Rows are
        /// appended, so calling it a second time adds every machine again.
        /// </summary>
        internal void PopulateMachines(ref OleDbConnection oleDbConnection)
        {
            
            OleDbDataReader oleReader = null;


            OleDbCommand oleCmd;
            try
            {
                oleCmd = new OleDbCommand("Select * FROM [Machine]", oleDbConnection);
                oleReader = oleCmd.ExecuteReader();
            }
            catch (Exception exc)
            {
                throw new Exception("Error executing query:" + Environment.NewLine + Environment.NewLine + "Select * FROM [Machine]", exc);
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
                        // Column 2 holds the control's id as text, not its name. A null or
                        // malformed value there stops the load.
                        Guid controlId = new Guid(oleReader.GetString(2));
                        string controlValue = GetControl(controlId, ref oleDbConnection);

                        Add(new Machine(itemId, itemValue, controlValue, MdbPath));

                    }
                }
            }
            catch (Exception exc)
            {
                throw new Exception("Error executing reader:", exc);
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
