/*
 * Groups the wire types of one material under an exact diameter value. It reads nothing itself and
 * is filled by the DalvoVia Material constructor.
 */
using System;
using System.Collections.Generic;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.DalvoVia
{
    /// <summary>
    /// The wires of a workpiece material that share one diameter.
    /// </summary>
    internal class WireDiameter
    {
        private List<WireType> _wireTypes;

        internal WireDiameter(Guid materialId, double value)
        {
            MaterialId = materialId;
            Value = value;
        }

        public Guid MaterialId { get; set; }
        public double Value { get; set; }

        /// <summary>
        /// Created on first read. After a null is set, the next read makes a new empty list.
        /// </summary>
        public List<WireType> WireTypes
        {
            get { return _wireTypes ?? (_wireTypes = new List<WireType>()); }
            set { _wireTypes = value; }
        }
    }
}
