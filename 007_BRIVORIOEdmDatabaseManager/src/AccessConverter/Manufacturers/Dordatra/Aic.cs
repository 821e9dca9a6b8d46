/*
 * Plain data holder: the constructor sets only the two ids, so a new instance has all nine Param
 * strings null until they are assigned through their setters.
 */
using System;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Dordatra
{
    public class Aic
    {
        public Aic(Guid cutSettingId, Guid id)
        {
            CutSettingId = cutSettingId;
            Id = id;
        }

        #region Properties

        public Guid Id { get; set; }

        public Guid CutSettingId { get; set; }

        public string Param1 { get; set; }

        public string Param2 { get; set; }

        public string Param3 { get; set; }

        public string Param4 { get; set; }

        public string Param5 { get; set; }

        public string Param6 { get; set; }

        public string Param7 { get; set; }

        public string Param8 { get; set; }

        public string Param9 { get; set; }

        #endregion
    }
}
