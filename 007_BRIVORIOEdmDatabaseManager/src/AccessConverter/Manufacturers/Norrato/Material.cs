/*
 * Loads one material of the Norrato cut data and, through its Process Type rows, the processes
 * beneath it. The constructor stores the ids and value and then queries at once over the shared
 * open connection. Each Process is therefore built while this material's reader is still open.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.Data.OleDb;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Norrato
{
    /// <summary>
    /// One material of the Norrato cut data. Building one runs its Process Type query at once, so the
    /// connection must already be open.
    /// </summary>
    class Material
    {
        /// <summary>
        /// Created lazily by the Processes getter, so adding to it never meets a null list.
        /// </summary>
        private List<Process> _processes;

        internal Material(Guid wireid, Guid id, string value, ref OleDbConnection conn)
        {
            WireId = wireid;
            Id = id;
            Value = value;
            PopulateProcesses(ref conn);
        }

        public Guid Id { get; set; }
        public Guid WireId { get; set; }
        public string Value { get; set; }
        public List<Process> Processes
        {
            get { return _processes ?? (_processes = new List<Process>()); }
            set { _processes = value; }
        }

        /// <summary>
        /// Appends to the list and does not replace it, so a second call adds each process again.
        /// </summary>
        internal void PopulateProcesses(ref OleDbConnection oleDbConnection)
        {
            OleDbDataReader reader = null;
            string qry = "Select * FROM [Process Type] Where MaterialID = ?";



            OleDbCommand cmd;
            try
            {
                cmd = new OleDbCommand(qry, oleDbConnection);
                // OleDb binds ? placeholders by position, so the parameter name is only a label.
                // The id is passed in its string form.
                cmd.Parameters.AddWithValue("MaterialID", Id.ToString());
                reader = cmd.ExecuteReader();
            }
            catch (Exception ex)
            {
                throw new Exception("Error executing query on Process Type table:" + Environment.NewLine + Environment.NewLine + qry, ex);
            }
            try
            {
                if (reader != null)
                    while (reader.Read())
                    {
                        // Column 0 must hold a GUID string and column 1 must hold text. Any other
                        // shape throws and is rewrapped below.
                        Guid pId = new Guid(reader.GetString(0));
                        string val = reader.GetString(1);

                        Processes.Add(new Process(Id, pId, val, ref oleDbConnection));
                    }
            }
            catch (Exception ex)
            {
                throw new Exception("Error executing reader on Process Type table:", ex);
            }
            finally
            {
                // Runs on success and on failure, so the reader is released before any error
                // leaves the method.
                if (reader != null) reader.Close();
            }
        }
    }
}
