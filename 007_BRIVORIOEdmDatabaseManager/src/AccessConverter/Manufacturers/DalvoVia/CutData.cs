/*
 * Keeps one cut row's values as plain settable properties. Instances are built only through the
 * constructor or Clone, and neither of them sets StepIncrement, so it starts at zero until
 * assigned.
 */
using System;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.DalvoVia
{
    /// <summary>
    /// One DalvoVia cut row, linked to its tolerance through ToleranceId. Spool is kept as text.
    /// </summary>
    internal class CutData
    {
        internal CutData(Guid toleranceId, Guid id, string spool, double feedrate, double offset)
        {
            ToleranceId = toleranceId;
            Id = id;
            Spool = spool;
            Feedrate = feedrate;
            Offset = offset;
        }

        #region Properties

        public string Spool { get; set; }

        public double Feedrate { get; set; }

        public double Offset { get; set; }

        public double StepIncrement { get; set; }

        public Guid Id { get; set; }

        public Guid ToleranceId { get; set; }

        #endregion

        #region Public methods

        /// <summary>
        /// Builds a new instance from the five constructor values, so later changes to the copy's
        /// properties leave this one untouched.
        /// </summary>
        public CutData Clone()
        {
            return new CutData(ToleranceId, Id, Spool, Feedrate, Offset);
        }

        #endregion
    }
}
