/*
 * Holds one row of the Cuts table for a cut setting. CutSetting.PopulateCutSettingss fills each
 * property from a fixed column position, reading integer columns with GetInt32 and floating
 * columns with GetDouble.
 */
using System;
using System.Data.OleDb;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Dordatra
{
    public class Cut
    {
        /// <summary>
        /// Only the two keys are set here; every other property stays zero until the reader assigns
        /// it, so a Cut not filled by the reader carries zeros.
        /// </summary>
        internal Cut(Guid cutSettingId, Guid id)
        {
            this.CutSettingId = cutSettingId;
            this.Id = id;
        }

        public Guid Id { get; set; }

        public Guid CutSettingId { get; set; }

        public double Precision { get; set; }

        public int McbCode { get; set; }

        public int CutNumber { get; set; }

        public int On { get; set; }

        public int Off { get; set; }

        public int Ip { get; set; }

        public int Hrp { get; set; }

        public int Mao { get; set; }

        public double Sv { get; set; }

        public double V { get; set; }

        public int Sf { get; set; }

        public int C { get; set; }

        public int Pik { get; set; }

        public int Ctrl { get; set; }

        public int Wk { get; set; }

        public int Wt { get; set; }

        public int Ws { get; set; }

        public int Wp { get; set; }

        public int Pc { get; set; }

        public int Sk { get; set; }

        public double Offset { get; set; }

        public double Ry { get; set; }

        public double VMin { get; set; }

        public double VMax { get; set; }

        public int Vlt { get; set; }

        public double Amp { get; set; }
    }
}
