/*
 * Builds a wire type and, in its constructor, reads the Material Type rows whose WireID equals its
 * Id. It adds a Material for each row and passes the same connection to it. The parent id it
 * receives is stored as MachineId.
 */
using System;
using System.Collections.Generic;
using System.Data.OleDb;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Mitsubishi
{
    /// <summary>
    /// A wire type of a wire diameter, with the workpiece materials below it.
    /// </summary>
    internal class WireType
    {
        private List<Material> _materials;

        internal WireType(Guid machineid, Guid id, string value, ref OleDbConnection conn)
        {
            MachineId = machineid;
            Id = id;
            Value = value;
            // Captured by the lambda in place of the ref parameter, which C# does not allow inside
            // a lambda.
            var connection = conn;
            AccessTable.Read(ref connection, "Material Type", "Select * FROM [Material Type] Where WireID = ?", Id, reader =>
                Materials.Add(new Material(Id, new Guid(reader.GetString(0)), reader.GetString(1), ref connection)));
        }

        public Guid Id { get; set; }
        public Guid MachineId { get; set; }
        public string Value { get; set; }

        public List<Material> Materials
        {
            get { return _materials ?? (_materials = new List<Material>()); }
            set { _materials = value; }
        }
    }
}
