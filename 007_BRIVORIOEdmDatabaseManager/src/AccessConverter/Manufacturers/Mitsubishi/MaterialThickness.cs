/*
 * Loads a material thickness's Tolerance rows as soon as it is constructed. Every row becomes a
 * Tolerance that receives the same open connection by reference. The query filters on this
 * object's Id. The reader is closed in finally and the connection is left to the caller. Any
 * failure, including one from a nested Tolerance constructor, is rethrown wrapped with a
 * tolerance-table message.
 */
using System;
using System.Collections.Generic;
using System.Data.OleDb;
using System.Text;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Mitsubishi
{    
    internal class MaterialThickness
    {
        private List<Tolerance> _tolerances;

        /// <summary>
        /// Id is set before PopulateTolerances because the query uses it, and the connection must
        /// already be open.
        /// </summary>
        internal MaterialThickness(Guid taperid, Guid id, string value, ref OleDbConnection conn)
        {
            TaperId = taperid;
            Value = value;
            Id = id;
            PopulateTolerances(ref conn);
        }

        #region Properties

        public Guid Id { get; set; }

        public Guid TaperId { get; set; }

        public string Value { get; set; }

        public List<Tolerance> Tolerances
        {
            get { return _tolerances ?? (_tolerances = new List<Tolerance>()); }
            set { _tolerances = value; }
        }


        #endregion

        #region Internal methods

        internal void PopulateTolerances(ref OleDbConnection oleDbConnection)
        {
            OleDbDataReader oleDbDataReader = null;
            // Positional "?" bound to this thickness's Id as Guid text.
            string query = "Select * FROM [Tolerance] Where MatThicknessID = ?";
            OleDbCommand oleDbCommand;
            try
            {
                oleDbCommand = new OleDbCommand(query, oleDbConnection);
                oleDbCommand.Parameters.AddWithValue("@MatThicknessID", Id.ToString());
                oleDbDataReader = oleDbCommand.ExecuteReader();
            }
            catch (Exception ex)
            {
                throw new Exception("Error executing query on tolerance table:" + Environment.NewLine + Environment.NewLine + query, ex);
            }

            Guid id; string value;
            try
            {
                if (oleDbDataReader != null)
                    while (oleDbDataReader.Read())
                    {
                        // Column 0 must hold Guid text and column 1 a string; any other content
                        // throws and is wrapped below.
                        id = new Guid(oleDbDataReader.GetString(0));
                        value = oleDbDataReader.GetString(1);
                        // Passes this thickness's Id as the parent id, and the connection stays
                        // shared while the reader is open.
                        Tolerances.Add(new Tolerance(Id, id, value, ref oleDbConnection));
                    }
            }
            catch (Exception ex)
            {
                throw new Exception("Error executing readeron tolerance table:", ex);
            }
            finally
            {
                // Closes only the reader; the shared connection is still needed by the caller and
                // by sibling thicknesses.
                if (oleDbDataReader != null)
                    oleDbDataReader.Close();
            }
        }

        #endregion

    }
}
