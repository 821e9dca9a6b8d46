/*
 * Builds a workpiece material under a wire and, in its constructor, reads the Thickness rows whose
 * MaterialId equals its Id through AccessTable. Each row becomes a MaterialThickness, built from a
 * Guid in column 0 and a double in column 1 and given the same connection.
 */
using System;
using System.Collections.Generic;
using System.Data.OleDb;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Dordatra
{
    /// <summary>
    /// A workpiece material of a wire, with the workpiece thicknesses below it.
    /// </summary>
    internal class Material
    {
        private List<MaterialThickness> _materialThicknesses;

        internal Material(Guid wireid, Guid id, string value, ref OleDbConnection conn)
        {
            WireId = wireid;
            Id = id;
            Value = value;
            // A lambda can't use a ref parameter, so this local is captured and passed on instead.
            var connection = conn;
            AccessTable.Read(ref connection, "Thickness", "Select * FROM [Thickness] Where MaterialId = ?", Id, reader =>
                MaterialThicknesses.Add(new MaterialThickness(Id, new Guid(reader.GetString(0)), Convert.ToDouble(reader.GetValue(1)), ref connection)));
        }

        public Guid Id { get; set; }
        public Guid WireId { get; set; }
        public string Value { get; set; }

        public List<MaterialThickness> MaterialThicknesses
        {
            get { return _materialThicknesses ?? (_materialThicknesses = new List<MaterialThickness>()); }
            set { _materialThicknesses = value; }
        }
    }
}
