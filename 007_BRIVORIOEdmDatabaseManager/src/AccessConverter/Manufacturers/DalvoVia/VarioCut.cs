/*
 * Loads one VarioCut and, while it is being constructed, the SandBlast rows that belong to it. A
 * SandBlast is created for each row on the same connection, so loading continues down the
 * hierarchy.
 */
using System;
using System.Collections.Generic;
using System.Data.OleDb;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.DalvoVia
{
    internal class VarioCut
    {
        private List<SandBlast> _sandBlasts;

        /// <summary>
        /// Loading happens inside the constructor, so conn must already be open. A failed query or
        /// read surfaces here as the wrapped exception from PopulateSandBlasts.
        /// </summary>
        internal VarioCut(Guid taperid, Guid id, string value, ref OleDbConnection conn)
        {
            this.TaperId = taperid;
            this.Value = value;
            this.Id = id;
            this.PopulateSandBlasts(ref conn);
        }

        public Guid Id { get; set; }

        public Guid TaperId { get; set; }

        public string Value { get; set; }

        public List<SandBlast> SandBlasts
        {
            get
            {
                return this._sandBlasts ?? (this._sandBlasts = new List<SandBlast>());
            }

            set
            {
                this._sandBlasts = value;
            }
        }

        internal void PopulateSandBlasts(ref OleDbConnection oleDbConnection)
        {
            OleDbDataReader rdr = null;

            //  Define your SELECT query. It is must.
            string strSelectQuery = "Select * FROM [SandBlast] Where VariocutId = ?";

            OleDbCommand cmd;
            try
            {
                cmd = new OleDbCommand(strSelectQuery, oleDbConnection);
                // OleDb binds ? placeholders by position, not by name. The Id is sent as text,
                // matching the text GUID read back from column 0.
                cmd.Parameters.AddWithValue("@VariocutId", this.Id.ToString());
                rdr = cmd.ExecuteReader();
            }
            catch (Exception ex)
            {
                throw new Exception("Error executing query on SandBlast table:" + Environment.NewLine + Environment.NewLine + strSelectQuery, ex);
            }

            try
            {
                if (rdr != null)
                {
                    while (rdr.Read())
                    {
                        Guid id = new Guid(rdr.GetString(0));
                        string value = rdr.GetString(1);
                        // Each SandBlast constructor runs its own work on the same connection
                        // while this reader is still open.
                        this.SandBlasts.Add(new SandBlast(this.Id, id, value, ref oleDbConnection));
                    }
                }
            }
            catch (Exception e)
            {
                throw new Exception("Error executing reader on SandBlast table:", e);
            }
            finally
            {
                if (rdr != null)
                {
                    // Closing in finally releases the reader even when a row fails to parse.
                    rdr.Close();
                }
            }
        }
    }
}
