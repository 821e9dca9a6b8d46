/*
 * Loads a process's Taper rows as soon as it is constructed, reusing the caller's open connection.
 * Each row becomes a Taper built with the process's Id as its parent and with the same connection.
 * The reader is closed in finally and the connection is left open. Errors from the query, from
 * reading, or from nested Taper constructors are rethrown wrapped with a taper-table message.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.Data.OleDb;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Mitsubishi
{    
    internal class Process
    {
        private List<Taper> _tapers;

        #region Constructor
        
        /// <summary>
        /// Id must be set before PopulateTapers, since the query filters on it.
        /// </summary>
        internal Process(Guid materialid, Guid id, string value, ref OleDbConnection conn)
        {
            MaterialId = materialid;
            Value = value;
            Id = id;
            PopulateTapers(ref conn);
        }

        #endregion
        #region Properties

        public Guid Id { get; set; }

        public Guid MaterialId { get; set; }
        
        public string Value { get; set; }

        public List<Taper> Tapers
        {
            get { return _tapers ?? (_tapers = new List<Taper>()); }
            set { _tapers = value; }
        }


        #endregion

        #region Internal methods

        internal void PopulateTapers( ref OleDbConnection oleDbConnection)
        {
            OleDbDataReader oleDbDataReader = null;
            // OLE DB binds "?" by position; ProcessID is compared with the Guid's text form.
            string query = "Select * FROM [Taper] Where ProcessID = ?";
            OleDbCommand oleDbCommand;
            try
            {
                oleDbCommand = new OleDbCommand(query, oleDbConnection);
                oleDbCommand.Parameters.AddWithValue("@ProcessID", Id.ToString());
                oleDbDataReader = oleDbCommand.ExecuteReader();
            }
            catch (Exception ex)
            {
                throw new Exception("Error executing query on taper table:" + Environment.NewLine + Environment.NewLine + query, ex);
            }

            Guid id; string value;
            try
            {
                if (oleDbDataReader != null)
                    while (oleDbDataReader.Read())
                    {
                        // SELECT * column order matters: column 0 is Guid text and column 1 is a
                        // string.
                        id = new Guid(oleDbDataReader.GetString(0));                       
                        value = oleDbDataReader.GetString(1);
                        // Each Taper gets the same connection while this reader is still open.
                        Tapers.Add(new Taper(Id,id,value,ref oleDbConnection));
                    }
            }
            catch (Exception ex)
            {
                throw new Exception("Error executing reader on taper table:", ex);
            }
            finally
            {
                // Only the reader is closed; the connection belongs to whoever opened it.
                if (oleDbDataReader != null)
                    oleDbDataReader.Close();
            }
        }

        #endregion
    }
}
