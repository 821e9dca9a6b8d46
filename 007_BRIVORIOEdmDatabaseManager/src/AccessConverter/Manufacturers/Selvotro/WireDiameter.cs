/*
 * Holds one wire-diameter entry with its machine id, id, value and a lazily created WireTypes
 * list. It reads nothing from the database.
 */
using System;
using System.Data.OleDb;
using System.Collections.Generic;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Selvotro
{
    internal class WireDiameter
    {
        private List<WireType> _wireTypes;

        internal WireDiameter(Guid machineid, Guid id, string value)
        {
            MachineId = machineid;
            Value = value;
            Id = id;
        }

        /// <summary>
        /// Returns the first WireType whose Value is equal by ordinal case-sensitive comparison, or
        /// null when there is none.
        /// </summary>
        private WireType GetWireType(string value)
        {
            foreach (WireType wt in WireTypes)
            {
                if (wt.Value == value) return wt;
            }
            return null;
        }

        public List<WireType> WireTypes
        {
            get { return _wireTypes ?? (_wireTypes = new List<WireType>()); }
            set { _wireTypes = value; }
        }

        public Guid Id { get; set; }

        public Guid MachineId { get; set; }

        public string Value { get; set; }
    }
}
