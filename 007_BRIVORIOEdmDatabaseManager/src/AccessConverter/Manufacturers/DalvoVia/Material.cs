/*
 * Builds one workpiece material of a machine and, in its constructor, reads the Wires rows whose
 * WorkpieceId equals its Id through AccessTable. It groups them into WireDiameter entries by the
 * value in column 2. Each row becomes a WireType, added to the group for its diameter and given
 * the same connection.
 */
using System;
using System.Collections.Generic;
using System.Data.OleDb;
using System.Linq;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.DalvoVia
{
    /// <summary>
    /// A workpiece material of a machine. Its wires (Wires: Id, WireMaterial1, WireDiameter1, ...)
    /// are grouped by diameter, each wire with the piece heights below it.
    /// </summary>
    internal class Material
    {
        private List<WireDiameter> _wireDiameters;

        internal Material(Guid machineId, Guid id, string value, ref OleDbConnection conn)
        {
            MachineId = machineId;
            Id = id;
            Value = value;
            // A lambda can't capture a ref parameter, so this local copy is captured instead and
            // handed on by ref to each WireType.
            var connection = conn;
            AccessTable.Read(ref connection, "Wires", "Select * FROM [Wires] Where WorkpieceId = ?", Id, reader =>
            {
                double diameter = Convert.ToDouble(reader.GetValue(2));
                // Groups match on exact double equality and keep the order in which each diameter
                // first appears. For example, diameters 0.25, 0.3, 0.25 give two groups, and the
                // first holds two wire types.
                var wireDiameter = WireDiameters.FirstOrDefault(d => d.Value == diameter);
                if (wireDiameter == null)
                {
                    wireDiameter = new WireDiameter(Id, diameter);
                    WireDiameters.Add(wireDiameter);
                }
                wireDiameter.WireTypes.Add(new WireType(Id, new Guid(reader.GetString(0)), reader.GetString(1), ref connection));
            });
        }

        public Guid Id { get; set; }
        public Guid MachineId { get; set; }
        public string Value { get; set; }

        public List<WireDiameter> WireDiameters
        {
            get { return _wireDiameters ?? (_wireDiameters = new List<WireDiameter>()); }
            set { _wireDiameters = value; }
        }
    }
}
