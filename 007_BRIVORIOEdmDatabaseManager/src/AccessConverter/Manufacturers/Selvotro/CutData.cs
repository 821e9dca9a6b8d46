using System;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Selvotro
{
    /// <summary>
    /// One Selvotro cut pass, holding its power and offset, under a tolerance.
    /// </summary>
    class CutData
    {
        internal CutData(Guid toleranceId, Guid id, int power, float offset)
        {
            ToleranceId = toleranceId;
            Id = id;
            Power = power;
            Offset = offset;
        }

        public int Power { get; set; }

        public float Offset { get; set; }

        public Guid Id { get; set; }

        public Guid ToleranceId { get; set; }

        /// <summary>
        /// The copy keeps the same Id and ToleranceId, so it refers to the same rows as the source.
        /// </summary>
        public CutData Clone()
        {
            return new CutData(ToleranceId, this.Id, this.Power, this.Offset);
        }
    }
}
