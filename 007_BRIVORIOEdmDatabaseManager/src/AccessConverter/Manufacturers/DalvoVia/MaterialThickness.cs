/*
 * Represents one thickness row, and as soon as it is constructed it loads the Tolerance rows whose
 * PieceHeightId equals its own Id. It does this over a connection the caller supplies and must
 * keep open. The first constructor argument is stored as WireId, the parent's key, while the child
 * query uses this row's Id. Each Tolerance is constructed with the same connection while this
 * reader is still open.
 */
using System;
using System.Collections.Generic;
using System.Data.OleDb;
using BRIVORIO.EdmDatabaseManager.Properties;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.DalvoVia
{
    /// <summary>
    /// DalvoVia material thickness. The constructor loads its tolerances over the caller's open
    /// connection.
    /// </summary>
    class MaterialThickness
    {
        internal MaterialThickness(Guid wireid, Guid id, string value, ref OleDbConnection conn)
        {
            WireId = wireid;
            Value = value;
            Id = id;

            // Loading runs inside the constructor, so a query or read failure escapes from new
            // MaterialThickness and no partly built object is returned.
            PopulateTolerances(ref conn);
        }

        public Guid Id { get; set; }

        public Guid WireId { get; set; }

        public string Value { get; set; }

        public List<Tolerance> Tolerances
        {
            // The list is created on first read, so this getter never returns null, even after
            // null has been assigned.
            get { return _tolerances ?? (_tolerances = new List<Tolerance>()); }
            set { _tolerances = value; }
        }
        private List<Tolerance> _tolerances;

        internal void PopulateTolerances(ref OleDbConnection oleDbConnection)
        {

            OleDbDataReader oleReader = null;

            string query = "Select * FROM [Tolerance] Where PieceHeightId = ?";

            OleDbCommand oleCmd;
            try
            {
                oleCmd = new OleDbCommand(query, oleDbConnection);
                // OLE DB binds each ? placeholder by position, not by name. The Guid is sent as
                // text because Id columns are read back with GetString.
                oleCmd.Parameters.AddWithValue("PieceHeightId", Id.ToString());
                oleReader = oleCmd.ExecuteReader();

            }
            catch (Exception exc)
            {
                throw new Exception("Error executing query on Tolerance table:" + Environment.NewLine + Environment.NewLine + query, exc);
            }
            try
            {
                if (oleReader != null)
                {
                    while (oleReader.Read())
                    {

                        //Since Id is required, we'll use its result to determin success/failure and its event to set up the message.
                        var itemId = new Guid(oleReader.GetString(0));
                        // Column 1 must be a numeric cell. GetDouble throws on text or null, and
                        // the load then stops with the Tolerance reader message.
                        var itemValue = oleReader.GetDouble(1);
                        Tolerances.Add(new Tolerance(Id, itemId, itemValue, ref oleDbConnection));

                    }
                }
            }
            catch (Exception exc)
            {
                throw new Exception("Error executing reader on Tolerance table:", exc);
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
