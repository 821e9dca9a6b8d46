/*
 * A list of Machine objects loaded from an Access .mdb file. The constructor opens a Jet 4.0 OleDb
 * connection to the given path, reads every Machine Type row, looks up each row's control name in
 * the Control table and adds one Machine per row. The connection is closed in finally whether
 * loading succeeds or not. Any failure, including the wrapped table errors, is wrapped again with
 * the file path. DataUnit and OutputUnit default to Inch, and nothing in this class reads them.
 */
using System;
using System.Data.OleDb;
using System.Collections.Generic;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Norrato
{
    internal class Machines : List<Machine>
    {
        /// <summary>
        /// Both units start as Inch until a caller changes them.
        /// </summary>
        SystemUnit _dataUnit = SystemUnit.Inch;
        SystemUnit _outputUnit = SystemUnit.Inch;

        internal Machines(string mdbPath)
        {
            MdbPath = mdbPath;

            OleDbConnection oleDbConnection = null;

            try
            {
                // Uses the Jet 4.0 OLE DB provider, which is available only to 32-bit processes.
                // The path is appended to the connection string as given.
                oleDbConnection = new OleDbConnection(@"Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" + mdbPath);
                oleDbConnection.Open();

                PopulateMachines(ref oleDbConnection);
            }
            catch (Exception ex)
            {
                // A table failure arrives nested, for example "file path" → "reader on Machine
                // Type" → "query on Control" → provider error. Utilities.GetExceptionString shows
                // only the last two messages of such a chain.
                throw new Exception("Error connecting to database file:" + Environment.NewLine + Environment.NewLine + MdbPath, ex);
            }
            finally
            {
                if (oleDbConnection != null)
                    oleDbConnection.Close();
            }
        }

        public string MdbPath { get; set; }

        #region DataUnit
        public SystemUnit DataUnit
        {
            get { return _dataUnit; }
            set
            {
                // Assigns only on a change. No notification is raised here, so the check only
                // skips an identical write.
                if (!value.Equals(DataUnit))
                {
                    _dataUnit = value;
                }
            }
        }
        #endregion

        #region OutputUnit
        public SystemUnit OutputUnit
        {
            get { return _outputUnit; }
            set
            {
                if (!value.Equals(OutputUnit))
                {
                    _outputUnit = value;
                }
            }
        }
        #endregion

        /// <summary>
        /// Returns column 1 of the first Control row matching controlId. It returns "" when no row
        /// matches.
        /// </summary>
        private string GetControl(Guid controlId, ref OleDbConnection oleDbConnection)
        {
            OleDbDataReader oleDbDataReader = null;
            String sSql = "Select * FROM [Control] where ControlID = '" + controlId.ToString() + "'";
            string sValue = "";

            try
            {
                OleDbCommand oleDbCommand = new OleDbCommand(sSql, oleDbConnection);
                oleDbDataReader = oleDbCommand.ExecuteReader();
            }
            catch (Exception ex)
            {
                throw new Exception("Error executing query on Control table:" + Environment.NewLine + Environment.NewLine + sSql, ex);
            }

            try
            {
                if (oleDbDataReader != null)
                {
                    while (oleDbDataReader.Read())
                    {
                        sValue = oleDbDataReader.GetString(1); //Control
                        // Only the first matching row is used, even if the id occurs more than
                        // once.
                        break;
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception("Error executing reader on Control table:", ex);
            }
            finally
            {
                if (oleDbDataReader != null)
                    oleDbDataReader.Close();
            }
            return sValue;
        }

        /// <summary>
        /// Appends one Machine per Machine Type row. It is also callable after construction, which
        /// would append duplicates.
        /// </summary>
        internal void PopulateMachines(ref OleDbConnection oleDbConnection)
        {
            OleDbDataReader oleDbDataReader = null;

            try
            {
                OleDbCommand oleDbCommand = new OleDbCommand("Select * FROM [Machine Type]", oleDbConnection);
                oleDbDataReader = oleDbCommand.ExecuteReader();
            }
            catch (Exception ex)
            {
                throw new Exception("Error executing query on Machine Type table:" + Environment.NewLine + Environment.NewLine + "Select * FROM [Machine Type]", ex);
            }

            try
            {
                if (oleDbDataReader != null)
                {
                    while (oleDbDataReader.Read())
                    {
                        // Columns used: 0 is the id text, 1 is the name and 3 is the control id
                        // text, and all three must be present. GetControl then runs a second
                        // reader on the same connection while this one is still open.
                        Guid guid = new Guid(oleDbDataReader.GetString(0));
                        string Name = oleDbDataReader.GetString(1);
                        Guid controlId = new Guid(oleDbDataReader.GetString(3));
                        string control = GetControl(controlId, ref oleDbConnection);

                        // Each Machine receives the database path along with its id, name and
                        // control text.
                        Add(new Machine(guid, Name, control, MdbPath));
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception("Error executing reader on Machine Type table:", ex);
            }
            finally
            {
                if (oleDbDataReader != null)
                    oleDbDataReader.Close();
            }
        }
    }
}
