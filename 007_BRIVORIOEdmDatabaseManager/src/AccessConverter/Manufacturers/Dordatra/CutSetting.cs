/*
 * Loads one cut setting under a nozzle. The constructor first reads every matching row of the Cuts
 * table into Cuts, then reads the Aic table into Aic. Both queries filter on CutSettingsId, using
 * this Id as text bound to a positional OleDb parameter. Each reader is closed in a finally block
 * before the next query runs. Any failure is rethrown wrapped with the table name, so the caller
 * sees which step broke.
 */
using System;
using System.Collections.Generic;
using System.Data.OleDb;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Dordatra
{
    internal class CutSetting
    {
        /// <summary>
        /// Created on first read of Cuts, so the list is not null even when no rows match.
        /// </summary>
        private List<Cut> _cuts;

        /// <summary>
        /// Cuts are read before Aic. An exception in either escapes the constructor, so no
        /// CutSetting is returned.
        /// </summary>
        internal CutSetting(Guid nozzleId, Guid id, ref OleDbConnection conn)
        {
            this.NozzleId = nozzleId;
            this.Id = id;
            this.PopulateCutSettingss(ref conn);
            this.PopulateAic(ref conn);
        }

        public double Ry { get; set; }

        public int CutCount { get; set; }

        public double Precision { get; set; }

        public int SfccDigit { get; set; }

        public double UpperDice { get; set; }

        public double DownDice { get; set; }

        public double UpperNozzleDiameter { get; set; }

        public double DownNozzleDiameter { get; set; }

        public double UpperNozzleDistance { get; set; }

        public double DownNozzleDistance { get; set; }

        public double Ps1 { get; set; }

        public double Ps2 { get; set; }

        public double Up1 { get; set; }

        public double Up2 { get; set; }

        public double Dn1 { get; set; }

        public double Dn2 { get; set; }

        public double Resistance { get; set; }

        public double TaperOffset { get; set; }

        public string Hint { get; set; }

        public Guid Id { get; set; }

        public Guid NozzleId { get; set; }

        /// <summary>
        /// Stays null when no Aic row matches this Id. When several rows match, each one replaces
        /// the previous, so the last row read wins.
        /// </summary>
        public Aic Aic { get; set; }

        public List<Cut> Cuts
        {
            get
            {
                return this._cuts ?? (this._cuts = new List<Cut>());
            }

            set
            {
                this._cuts = value;
            }
        }

        internal void PopulateAic(ref OleDbConnection oleDbConnection)
        {
            OleDbDataReader rdr = null;

            //  Define your SELECT query. It is must.
            string strSelectQuery = "Select * FROM [Aic] Where CutSettingsId = ?";

            OleDbCommand cmd;
            try
            {
                cmd = new OleDbCommand(strSelectQuery, oleDbConnection);
                // OleDb ignores the parameter name; only the position of the ? matters. The GUID
                // is passed in its default string form.
                cmd.Parameters.AddWithValue("@CutSettingsId", this.Id.ToString());
                rdr = cmd.ExecuteReader();
            }
            catch (Exception ex)
            {
                throw new Exception("Error executing query on Aic table:" + Environment.NewLine + Environment.NewLine + strSelectQuery, ex);
            }

            try
            {
                if (rdr != null)
                {
                    while (rdr.Read())
                    {
                        // Columns 1 to 9 are read as strings. GetString throws on a DBNull or
                        // non-text value, which the catch below rewraps as an Aic reader error.
                        Guid id = new Guid(rdr.GetString(0));
                        this.Aic = new Aic(this.Id, id);

                        this.Aic.Param1 = rdr.GetString(1);
                        this.Aic.Param2 = rdr.GetString(2);
                        this.Aic.Param3 = rdr.GetString(3);
                        this.Aic.Param4 = rdr.GetString(4);
                        this.Aic.Param5 = rdr.GetString(5);
                        this.Aic.Param6 = rdr.GetString(6);
                        this.Aic.Param7 = rdr.GetString(7);
                        this.Aic.Param8 = rdr.GetString(8);
                        this.Aic.Param9 = rdr.GetString(9);
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception("Error executing reader on Aic table:", ex);
            }
            finally
            {
                if (rdr != null)
                {
                    rdr.Close();
                }
            }
        }

        /// <summary>
        /// Maps columns 1 to 26 by position, so the column order of the Cuts table must match these
        /// assignments exactly.
        /// </summary>
        internal void PopulateCutSettingss(ref OleDbConnection oleDbConnection)
        {
            OleDbDataReader rdr = null;

            //  Define your SELECT query. It is must.
            string strSelectQuery = "Select * FROM [Cuts] Where CutSettingsId = ?";

            OleDbCommand cmd;
            try
            {
                cmd = new OleDbCommand(strSelectQuery, oleDbConnection);
                cmd.Parameters.AddWithValue("@CutSettingsId", this.Id.ToString());
                rdr = cmd.ExecuteReader();
            }
            catch (Exception ex)
            {
                throw new Exception("Error executing query on Cuts table:" + Environment.NewLine + Environment.NewLine + strSelectQuery, ex);
            }

            try
            {
                if (rdr != null)
                {
                    while (rdr.Read())
                    {
                        Guid id = new Guid(rdr.GetString(0));
                        Cut cut = new Cut(this.Id, id);
                        // The typed getters do not convert. A column stored as Double but read
                        // with GetInt32, or a DBNull anywhere, throws and aborts the whole load
                        // for this setting.
                        cut.Precision = rdr.GetDouble(1);
                        cut.McbCode = rdr.GetInt32(2);
                        cut.CutNumber = rdr.GetInt32(3);
                        cut.On = rdr.GetInt32(4);
                        cut.Off = rdr.GetInt32(5);
                        cut.Ip = rdr.GetInt32(6);
                        cut.Hrp = rdr.GetInt32(7);
                        cut.Mao = rdr.GetInt32(8);
                        cut.Sv = rdr.GetDouble(9);
                        cut.V = rdr.GetDouble(10);
                        cut.Sf = rdr.GetInt32(11);
                        cut.C = rdr.GetInt32(12);
                        cut.Pik = rdr.GetInt32(13);
                        cut.Ctrl = rdr.GetInt32(14);
                        cut.Wk = rdr.GetInt32(15);
                        cut.Wt = rdr.GetInt32(16);
                        cut.Ws = rdr.GetInt32(17);
                        cut.Wp = rdr.GetInt32(18);
                        cut.Pc = rdr.GetInt32(19);
                        cut.Sk = rdr.GetInt32(20);
                        cut.Offset = rdr.GetDouble(21);
                        cut.Ry = rdr.GetDouble(22);
                        cut.VMin = rdr.GetDouble(23);
                        cut.VMax = rdr.GetDouble(24);
                        cut.Vlt = rdr.GetInt32(25);
                        cut.Amp = rdr.GetDouble(26);

                        // Cuts are appended in the order the provider returns them. The query has
                        // no ORDER BY, so list order is not guaranteed to follow CutNumber.
                        this.Cuts.Add(cut);
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception("Error executing reader on Cuts table:", ex);
            }
            finally
            {
                if (rdr != null)
                {
                    // Releases the reader whether or not the loop finished.
                    rdr.Close();
                }
            }
        }
    }
}
