/*
 * Loads one technology and, during construction, each row of the Workpiece Thickness table whose
 * TechnologyID equals this Id. A MaterialThickness is built for each row on the same connection.
 */
using System;
using System.Collections.Generic;
using System.Data.OleDb;
using System.Xml.Serialization;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Norrato
{
    internal class Technology
    {
        private List<MaterialThickness> _materialThicknesses;

        /// <summary>
        /// TaperId receives the parent key; CleaningType passes its own Id here. The connection
        /// must be open, because the query runs before the constructor returns.
        /// </summary>
        internal Technology(Guid taperid, Guid id, string value, ref OleDbConnection conn)
        {
            this.TaperId = taperid;
            this.Value = value;
            this.Id = id;
            this.PopulateTolerances(ref conn);
        }

        public Guid Id { get; set; }

        public Guid TaperId { get; set; }

        public string Value { get; set; }

        public List<MaterialThickness> MaterialThicknesses
        {
            get
            {
                return this._materialThicknesses ?? (this._materialThicknesses = new List<MaterialThickness>());
            }

            set
            {
                this._materialThicknesses = value;
            }
        }

        internal void PopulateTolerances(ref OleDbConnection oleDbConnection)
        {
            OleDbDataReader rdr = null;

            //  Define your SELECT query. It is must.
            string strSelectQuery = "Select * FROM [Workpiece Thickness] Where TechnologyID = ?";

            OleDbCommand cmd;
            try
            {
                cmd = new OleDbCommand(strSelectQuery, oleDbConnection);
                // The Id is sent as text in its default GUID format, so TechnologyID values must
                // be stored in that same text form to match.
                cmd.Parameters.AddWithValue("@TechnologyID", this.Id.ToString());
                rdr = cmd.ExecuteReader();
            }
            catch (Exception ex)
            {
                throw new Exception("Error executing query on Workpiece Thickness table:" + Environment.NewLine + Environment.NewLine + strSelectQuery, ex);
            }

            try
            {
                if (rdr != null)
                {
                    while (rdr.Read())
                    {
                        // Each row becomes one MaterialThickness, whose constructor may run
                        // further queries on the open connection. A failure there aborts this loop
                        // and is reported as a Workpiece Thickness reader error.
                        Guid id = new Guid(rdr.GetString(0));
                        string value = rdr.GetString(1);
                        this.MaterialThicknesses.Add(new MaterialThickness(this.Id, id, value, ref oleDbConnection));
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception("Error executing reader on Workpiece Thickness table:", ex);
            }
            finally
            {
                // The reader is closed whether the loop ended normally or by exception.
                if (rdr != null)
                {
                    rdr.Close();
                }
            }
        }
    }
}
