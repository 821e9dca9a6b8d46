/*
 * Builds a wire type node from an Access database and fills its MaterialThicknesses with one
 * MaterialThickness per PieceHeight row whose WireID matches this wire. Identifiers are assigned
 * before the load runs, since the query filters on Id, and the connection must be open. Query
 * failures are rethrown with the SQL text and row failures with a shorter message, and the reader
 * is closed either way.
 */
using System;
using System.Collections.Generic;
using System.Data.OleDb;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.DalvoVia {
    /// <summary>
    /// DalvoVia wire type node. Its load method fills MaterialThicknesses from the PieceHeight
    /// table, running as soon as the object is constructed.
    /// </summary>
    class WireType {
        internal WireType(Guid materialid, Guid id, string value, ref OleDbConnection conn) {
            this.MaterialId = materialid;
            this.Value = value;
            this.Id = id;
            this.PopulateMaterials(ref conn);
        }

        private List<MaterialThickness> _materialThicknesses;
        /// <summary>
        /// Created on first read, so callers can add to it without a null check.
        /// </summary>
        public List<MaterialThickness> MaterialThicknesses {
            get {
                return _materialThicknesses ?? (_materialThicknesses = new List<MaterialThickness>());
            }
            set {
                _materialThicknesses = value;
            }
        }
        public Guid Id { get; set; }
        public Guid MaterialId { get; set; }
        public string Value { get; set; }

        internal void PopulateMaterials(ref OleDbConnection oleDbConnection) {
            OleDbDataReader reader = null;
            string sqlCommandStr = "Select * FROM [PieceHeight] Where WireID = ?";
            OleDbCommand command;
            try {
                command = new OleDbCommand(sqlCommandStr, oleDbConnection);
                command.Parameters.AddWithValue("@WireID", this.Id.ToString());
                reader = command.ExecuteReader();
            }
            catch (Exception ex) {
                throw new Exception("Error executing query on PieceHeight table:" + Environment.NewLine + Environment.NewLine + sqlCommandStr, ex);
            }
            try {
                if (reader != null) {
                    while (reader.Read()) {
                        Guid id = new Guid(reader.GetString(0));
                        // The second column holds an integer height, which is passed on as text: a
                        // value of 150 becomes "150" for the child's value, with this wire's Id as
                        // its parent.
                        int v = reader.GetInt32(1);
                        MaterialThicknesses.Add(new MaterialThickness(Id, id, v.ToString(), ref oleDbConnection));
                    }
                }
            }
            catch (Exception ex) {
                throw new Exception("Error executing reader on PieceHeight table:", ex);
            }
            finally {
                if (reader != null)
                    reader.Close();
            }
        }

    }
}
