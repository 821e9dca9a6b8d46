using System;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Norrato
{
    /// <summary>
    /// One Norrato cut row. The first constructor argument is stored as ToleranceId; SurfaceFinish
    /// passes its own Id there.
    /// </summary>
    internal class CutData
    {
        internal CutData(Guid toleranceId, Guid id, int cRit, double feedrate, double offset)
        {
            ToleranceId = toleranceId;
            Id = id;
            Crit = cRit;
            Feedrate = feedrate;
            Offset = offset;
        }

        #region Properties

        public int Crit { get; set; }

        public double Feedrate { get; set; }

        public double Offset { get; set; }

        public Guid Id { get; set; }

        public Guid ToleranceId { get; set; }

        #endregion

        #region Public methods

        /// <summary>
        /// Returns a new instance with the same ids and values.
        /// </summary>
        public CutData Clone()
        {
            return new CutData(ToleranceId, Id, Crit, Feedrate, Offset);
        }

        #endregion
    }
}
