/*
 * Loads one material-thickness entry and then every Surface Finish row whose WorkpieceThicknessID
 * matches its Id, creating one SurfaceFinish per row through the same open connection. Loading
 * runs from the constructor and proceeds depth-first. Failures are wrapped with the table name,
 * and the query failure also carries the SQL text.
 */
using System;
using System.Data.OleDb;
using System.Collections.Generic;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Norrato
{
    internal class MaterialThickness
    {
        private List<SurfaceFinish> _surfaceFinishes;

        /// <summary>
        /// After construction, SurfaceFinishes already holds all matching rows.
        /// </summary>
        internal MaterialThickness(Guid taperid, Guid id, string value, ref OleDbConnection conn)
        {
            TaperId = taperid;
            Value = value;
            Id = id;
            PopulateTolerances(ref conn);
        }

        public Guid Id { get; set; }

        public Guid TaperId { get; set; }

        public string Value { get; set; }

        public List<SurfaceFinish> SurfaceFinishes
        {
            get { return _surfaceFinishes ?? (_surfaceFinishes = new List<SurfaceFinish>()); }
            set { _surfaceFinishes = value; }
        }

        /// <summary>
        /// Fills SurfaceFinishes from the Surface Finish table. Rows are appended, so calling it
        /// twice duplicates them.
        /// </summary>
        internal void PopulateTolerances(ref OleDbConnection oleDbConnection)
        {
            OleDbDataReader oleDbDataReader = null;
            // The filter column is WorkpieceThicknessID, and this entry's Id is compared against
            // it as quoted Guid text.
            String sSql = "Select * FROM [Surface Finish] Where WorkpieceThicknessID = '" + Id.ToString() + "'";

            try
            {
                OleDbCommand oleDbCommand = new OleDbCommand(sSql, oleDbConnection);
                oleDbDataReader = oleDbCommand.ExecuteReader();
            }
            catch (Exception ex)
            {
                throw new Exception("Error executing query on Surface Finish table:" + Environment.NewLine + Environment.NewLine + sSql, ex);
            }

            try
            {
                if (oleDbDataReader != null)
                {
                    Guid guid;
                    string sValue;

                    while (oleDbDataReader.Read())
                    {
                        // Column 0 must be Guid text and column 1 is the value text. A DBNull in
                        // either column aborts the load.
                        guid = new Guid(oleDbDataReader.GetString(0));
                        sValue = oleDbDataReader.GetString(1);

                        // Each SurfaceFinish is built while this reader is open, so its own
                        // queries run nested inside this loop.
                        SurfaceFinishes.Add(new SurfaceFinish(Id, guid, sValue, ref oleDbConnection));
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception("Error executing reader on Surface Finish table:", ex);
            }
            finally
            {
                if (oleDbDataReader != null)
                    oleDbDataReader.Close();
            }
        }
    }
}
