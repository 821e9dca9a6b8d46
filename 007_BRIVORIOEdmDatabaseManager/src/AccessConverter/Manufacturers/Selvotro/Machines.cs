/*
 * Loads the list of Selvotro machines from an Access database file through the Jet OLE DB
 * provider. The constructor opens a connection, reads every row of the Machines table into Machine
 * objects, and closes the connection whether or not loading succeeds. Any failure, including one
 * raised while reading rows, is rethrown wrapped with the database path. DataUnit and OutputUnit
 * both start as Inch and play no part in loading.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.Data.OleDb;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Selvotro
{
    class Machines : List<Machine>
    {
        private SystemUnit _dataUnit = SystemUnit.Inch;
        public string MdbPath { get; set; }
        private SystemUnit _outputUnit = SystemUnit.Inch;
        public SystemUnit DataUnit
        {
            get { return _dataUnit; }
            set
            {
                // Assigning the current value returns early; otherwise the setter simply stores
                // the value.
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


        internal Machines(string mdbPath)
        {
            MdbPath = mdbPath;
            OleDbConnection oleDbConnection = null;
            try
            {

                oleDbConnection = new OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" + mdbPath);
                oleDbConnection.Open();
                // Rows are read while the connection is open, and the finally block closes it
                // afterwards.
                PopulateMachines(ref oleDbConnection);
            }
            catch (Exception ex)
            {
                // Wraps errors from opening the connection and from PopulateMachines alike, so a
                // row-reading error also arrives with this connection message on top.
                throw new Exception("Error connecting to database file:" + Environment.NewLine + Environment.NewLine + MdbPath, ex);
            }
            finally
            {
                if (oleDbConnection != null)
                    oleDbConnection.Close();
            }
        }

        internal void PopulateMachines(ref OleDbConnection oleDbConnection)
        {
            OleDbDataReader reader = null;
            try
            {
                OleDbCommand cmd = new OleDbCommand("Select * FROM Machines", oleDbConnection);
                reader = cmd.ExecuteReader();
            }
            catch (Exception ex)
            {
                throw new Exception("Error executing query on Machines table:" + Environment.NewLine + Environment.NewLine + "Select * FROM Machines", ex);
            }
            try
            {
                if (reader != null)
                    while (reader.Read())
                    {
                        // Column 0 must be a GUID string and column 1 must be the machine name.
                        var id = new Guid(reader.GetString(0));
                        var name = reader.GetString(1);
                        // Each Machine receives the file path and not this connection, which is
                        // closed once loading ends.
                        this.Add(new Machine(id, name, MdbPath));
                    }
            }
            catch (Exception ex)
            {
                throw new Exception("Error executing reader on Machines table:", ex);
            }
            finally
            {
                if (reader != null) reader.Close();
            }
        }
    }
}
