/*
 * Loads one material's Process rows as soon as it is constructed, using the caller's open
 * connection. Each Process then loads its own tapers through that same connection. The result is a
 * nested tree, Material then Process then Taper, that is built entirely during construction. Only
 * readers are closed here; the connection belongs to the caller.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.Data.OleDb;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Mitsubishi
{    
    internal class Material
    {
        private List<Process> _processes;

        #region Constructor
        
        /// <summary>
        /// Id is assigned before PopulateProcesses because the query filters on it.
        /// </summary>
        internal Material(Guid wireid, Guid id, string value, ref OleDbConnection conn)
        {
            WireId = wireid;
            Id = id;
            Value = value;
            PopulateProcesses(ref conn);
        }

        #endregion
        #region Properties

        public Guid Id { get; set; }

        public Guid WireId { get; set; }
        
        public string Value { get; set; }

        public List<Process> Processes
        {
            get { return _processes ?? (_processes = new List<Process>()); }
            set { _processes = value; }
        }


        #endregion

        #region Internal methods

        internal void PopulateProcesses( ref OleDbConnection oleDbConnection)
        {
            OleDbDataReader oleDbDataReader = null;
            // Positional "?" parameter; the material id is sent as Guid text.
            string query = "Select * FROM Process Where MaterialID = ?";
            OleDbCommand oleDbCommand;
            try
            {
                oleDbCommand = new OleDbCommand(query, oleDbConnection);
                oleDbCommand.Parameters.AddWithValue("@MaterialID", Id.ToString());
                oleDbDataReader = oleDbCommand.ExecuteReader();
            }
            catch (Exception ex)
            {
                throw new Exception("Error executing query on process table:" + Environment.NewLine + Environment.NewLine + query, ex);
            }

            Guid id; string value;
            try
            {
                if (oleDbDataReader != null)
                    while (oleDbDataReader.Read())
                    {
                        // Column 0 must be parseable Guid text and column 1 a string. A mismatch
                        // throws and is reported by the catch below.
                        id = new Guid(oleDbDataReader.GetString(0));                        
                        value = oleDbDataReader.GetString(1);
                        // The Process constructor runs its taper query while this reader is still
                        // open on the same connection.
                        Processes.Add(new Process(Id,id,value,ref oleDbConnection));
                    }
            }
            catch (Exception ex)
            {
                // Also wraps exceptions from nested Process and Taper loading, so the inner
                // exception shows the real source.
                throw new Exception("Error executing reader on process table:", ex);
            }
            finally
            {
                if (oleDbDataReader != null)
                    oleDbDataReader.Close();
            }
        }

        #endregion
    }
}
