/*
 * Loads one cleaning type under a process and, during construction, every row of the Technology
 * Type table whose CleaningID equals this Id. A Technology is created for each row, and each of
 * those loads its own children on the same connection.
 */
using System;
using System.Collections.Generic;
using System.Data.OleDb;
using System.Xml.Serialization;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Norrato
{
    internal class CleaningType
    {
        /// <summary>
        /// Created on first read of Technologies, so an empty result still yields an empty list
        /// rather than null.
        /// </summary>
        private List<Technology> _technologies;

        /// <summary>
        /// The connection must be open. It stays in use for the whole nested load, including while
        /// this reader is still iterating.
        /// </summary>
        internal CleaningType(Guid processid, Guid id, string value, ref OleDbConnection conn)
        {
            this.ProcessId = processid;
            this.Value = value;
            this.Id = id;
            this.PopulateMaterialThicknesses(ref conn);
        }

        public Guid Id { get; set; }

        public Guid ProcessId { get; set; }

        public string Value { get; set; }

        public List<Technology> Technologies
        {
            get
            {
                return this._technologies ?? (this._technologies = new List<Technology>());
            }

            set
            {
                this._technologies = value;
            }
        }

        internal void PopulateMaterialThicknesses(ref OleDbConnection oleDbConnection)
        {
            OleDbDataReader rdr = null;

            //  Define your SELECT query. It is must.
            string strSelectQuery = "Select * FROM [Technology Type] Where CleaningID = ?";

            OleDbCommand cmd;
            try
            {
                cmd = new OleDbCommand(strSelectQuery, oleDbConnection);
                cmd.Parameters.AddWithValue("@CleaningID", this.Id.ToString());
                rdr = cmd.ExecuteReader();
            }
            catch (Exception ex)
            {
                throw new Exception("Error executing query on Technology Type table:" + Environment.NewLine + Environment.NewLine + strSelectQuery, ex);
            }

            try
            {
                if (rdr != null)
                {
                    while (rdr.Read())
                    {
                        // Column 0 must hold a GUID in text form and column 1 the display value. A
                        // malformed GUID throws FormatException, which is rewrapped below.
                        Guid id = new Guid(rdr.GetString(0));
                        string value = rdr.GetString(1);
                        // This Id is passed as the child's parent key.
                        this.Technologies.Add(new Technology(this.Id, id, value, ref oleDbConnection));
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception("Error executing reader on Technology Type table :", ex);
            }
            finally
            {
                if (rdr != null)
                {
                    rdr.Close();
                }
            }
        }
    }
}
