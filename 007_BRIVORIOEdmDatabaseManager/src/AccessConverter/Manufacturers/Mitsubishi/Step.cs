using System;
using System.Collections.Generic;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Mitsubishi
{
    /// <summary>
    /// One step of a tolerance ("0", "1", "2"), with the standard cuts that belong to it.
    /// </summary>
    internal class Step
    {
        private List<CutData> _cutDatas;

        internal Step(Guid toleranceId, string value)
        {
            ToleranceId = toleranceId;
            Value = value;
        }

        public Guid ToleranceId { get; set; }
        public string Value { get; set; }

        public List<CutData> CutDatas
        {
            get { return _cutDatas ?? (_cutDatas = new List<CutData>()); }
            set { _cutDatas = value; }
        }
    }
}
