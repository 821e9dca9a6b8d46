using System;
using System.Collections.Generic;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Norrato
{
    /// <summary>
    /// Norrato wire diameter grouping the wire types that share it. Value is the diameter as
    /// invariant-culture text, and Machine groups by comparing that text.
    /// </summary>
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
        /// Returns the first type whose Value equals the given text, or null when none does.
        /// </summary>
        private WireType GetWireType(string value)
        {
            foreach (WireType wireType in WireTypes)
            {
                if (wireType.Value == value)
                {
                    return wireType;
                }
            }
            return null;
        }

        #region Properties

        public List<WireType> WireTypes
        {
            get { return _wireTypes ?? (_wireTypes = new List<WireType>()); }
            set { _wireTypes = value; }
        }

        public Guid Id { get; set; }

        public Guid MachineId { get; set; }

        public string Value { get; set; }


        #endregion
    }
}
