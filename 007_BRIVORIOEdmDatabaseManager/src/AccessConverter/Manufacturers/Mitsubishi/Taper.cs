/*
 * Builds a taper under a process and, in its constructor, reads the Material Thickness rows whose
 * TaperID equals its Id. Each row yields a MaterialThickness with a Guid from column 0 and column
 * 1 converted to a string. The table name holds a space, so the query needs the brackets.
 */
using System;
using System.Collections.Generic;
using System.Data.OleDb;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Mitsubishi
{
    /// <summary>
    /// A taper of a process, with the workpiece thicknesses below it.
    /// </summary>
    internal class Taper
    {
        private List<MaterialThickness> _materialThicknesses;

        internal Taper(Guid processid, Guid id, string value, ref OleDbConnection conn)
        {
            ProcessId = processid;
            Id = id;
            Value = value;
            // Local copy of the connection for the lambda, which can't capture a ref parameter.
            var connection = conn;
            AccessTable.Read(ref connection, "Material Thickness", "Select * FROM [Material Thickness] Where TaperID = ?", Id, reader =>
                MaterialThicknesses.Add(new MaterialThickness(Id, new Guid(reader.GetString(0)), Convert.ToString(reader.GetValue(1)), ref connection)));
        }

        public Guid Id { get; set; }
        public Guid ProcessId { get; set; }
        public string Value { get; set; }

        public List<MaterialThickness> MaterialThicknesses
        {
            get { return _materialThicknesses ?? (_materialThicknesses = new List<MaterialThickness>()); }
            set { _materialThicknesses = value; }
        }
    }
}
