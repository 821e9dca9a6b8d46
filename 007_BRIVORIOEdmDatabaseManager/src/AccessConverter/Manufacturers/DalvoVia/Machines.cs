/*
 * Reads every row of the Machines table in one Access database file into this list while the
 * constructor runs. The constructor opens a Jet OLE DB connection, passes it to PopulateMachines,
 * and closes it in finally whether loading succeeded or not. PopulateMachines turns each row into
 * a Machine that carries MdbPath, so the connection is already closed once a machine leaves this
 * class. DataUnit and OutputUnit both start as Inch and are only stored for callers.
 */
using System;
using System.Collections.Generic;
using System.Data.OleDb;
using BRIVORIO.EdmDatabaseManager.Properties;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.DalvoVia
{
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
                // The Jet 4.0 OLE DB provider opens .mdb files, and the path is appended to the
                // connection string exactly as given.
                oleDbConnection = new OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" + mdbPath);
                oleDbConnection.Open();
                PopulateMachines(ref oleDbConnection);
            }
            catch (Exception e)
            {
                // Any failure in the try is rewrapped here with the connecting message and the
                // path, even one PopulateMachines has already wrapped, so the real cause sits
                // further down the inner exceptions.
                throw new Exception("Error connecting to database file:" + Environment.NewLine + Environment.NewLine + MdbPath, e);
            }
            finally
            {
                // The connection is null only when the OleDbConnection constructor itself threw,
                // and Close runs on both the success path and the failure path.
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
                // Assigning the current value returns early; the setter has no other side effect
                // in either case.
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
        /// Needs an already open connection, which it leaves open; it closes only its own reader.
        /// Rows are appended, so calling it again on the same list adds every machine a second
        /// time.
        /// </summary>
        internal void PopulateMachines(ref OleDbConnection oleDbConnection)
        {
            
            OleDbDataReader oleReader = null;

            OleDbCommand oleCmd;
            try
            {
                oleCmd = new OleDbCommand("Select * FROM Machines", oleDbConnection);
                oleReader = oleCmd.ExecuteReader();
            }
            catch (Exception exc)
            {
                throw new Exception("Error executing query on Machines table:" + Environment.NewLine + Environment.NewLine + "Select * FROM Machines", exc);
            }
            try
            {
                if (oleReader != null)
                {
                    while (oleReader.Read())
                    {
                        //Since Id is required, we'll use its result to determin success/failure and its event to set up the message.
                        var itemId = new Guid(oleReader.GetString(0));
                        // Columns are read by position: 0 is the Id text, 1 the name and 4 the
                        // control. A null cell makes GetString throw, and that stops the whole
                        // load.
                        var itemValue = oleReader.GetString(1);
                        var control = oleReader.GetString(4);

                        Add(new Machine(itemId, itemValue, control, MdbPath));

                    }
                }
            }
            catch (Exception exc)
            {
                throw new Exception("Error executing reader on Machines table:", exc);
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
