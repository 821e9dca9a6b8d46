/*
 * Opens a Jet 4.0 connection to the given .mdb file and reads every row of its Machines table into
 * this list, then closes the connection. Each Machine gets a Guid from column 0, a name from
 * column 1 and the file path. Data and output units both start as inch.
 */
using System;
using System.Collections.Generic;
using System.Data.OleDb;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Mitsubishi
{
    /// <summary>
    /// The machines of a maker's (Fenrilia) database, read from its Machines table (Id, Name).
    /// Their trees are read later, machine by machine, with PopulateMachine.
    /// </summary>
    internal class Machines : List<Machine>
    {
        internal Machines(string mdbPath)
        {
            MdbPath = mdbPath;
            DataUnit = SystemUnit.Inch;
            OutputUnit = SystemUnit.Inch;
            OleDbConnection conn = null;
            try
            {
                // The Jet 4.0 OLE DB provider reads .mdb files and is available only to 32-bit
                // processes.
                conn = new OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" + mdbPath);
                conn.Open();
                const string query = "Select * FROM Machines";
                OleDbDataReader reader;
                try
                {
                    reader = new OleDbCommand(query, conn).ExecuteReader();
                }
                catch (Exception ex)
                {
                    // The outer catch wraps this exception again, so the caller sees the file-path
                    // message with this one as its inner exception, and a bad Guid or name in a
                    // row surfaces the same way.
                    throw new Exception("Error executing query on Machines table:" + Environment.NewLine + Environment.NewLine + query, ex);
                }
                using (reader)
                {
                    while (reader.Read())
                        Add(new Machine(new Guid(reader.GetString(0)), reader.GetString(1), MdbPath));
                }
            }
            catch (Exception e)
            {
                throw new Exception("Error connecting to database file:" + Environment.NewLine + Environment.NewLine + MdbPath, e);
            }
            finally
            {
                // Null only when creating the connection failed. Otherwise it is closed on success
                // and on failure alike.
                if (conn != null)
                    conn.Close();
            }
        }

        public string MdbPath { get; set; }
        public SystemUnit DataUnit { get; set; }
        public SystemUnit OutputUnit { get; set; }
    }
}
