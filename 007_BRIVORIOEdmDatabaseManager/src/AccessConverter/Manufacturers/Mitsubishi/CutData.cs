/*
 * Holds one set of cut parameters (EPac, feedrate, offset, step increment) under its own Id and
 * the ToleranceId it belongs to, and can copy itself.
 */
using System;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Mitsubishi
{
    internal class CutData
    {
        internal CutData(Guid toleranceId, Guid id, int ePac, float feedrate, float offset, double stepIncrement)
        {
            ToleranceId = toleranceId;
            Id = id;
            EPac = ePac;
            Feedrate = feedrate;
            Offset = offset;
            StepIncrement = stepIncrement;
        }

        public int EPac { get; set; }

        public float Feedrate { get; set; }

        public float Offset { get; set; }

        public double StepIncrement { get; set; }

        public Guid Id { get; set; }

        public Guid ToleranceId { get; set; }

        /// <summary>
        /// Every field is a value type (int, float, double, Guid), so the copy shares no state with
        /// the original.
        /// </summary>
        public CutData Clone()
        {
            return new CutData(ToleranceId,Id, EPac,Feedrate,Offset,StepIncrement);
        }
    }
}
