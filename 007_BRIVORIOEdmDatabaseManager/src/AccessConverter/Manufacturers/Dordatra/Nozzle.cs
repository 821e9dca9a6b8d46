/*
 * Loads a Dordatra nozzle node and every CutSettings row bound to it, in ascending CutsCount
 * order, turning each row into a CutSetting child. The constructor stores its identifiers and then
 * queries at once on the shared connection, so Id must be set before PopulateCutSettingss runs.
 * Query and read errors are rewrapped with the table name, and the reader is always closed.
 */
using System;
using System.Text;
using System.Collections.Generic;
using System.Data.OleDb;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Dordatra {
    /// <summary>
    /// Dordatra nozzle node. The constructor queries the database at once and loads every cut
    /// setting, so the connection must already be open.
    /// </summary>
    class Nozzle {
        internal Nozzle(Guid sandblastid, Guid id, string value, ref OleDbConnection conn) {
            this.SandBlastid = sandblastid;
            this.Value = value;
            this.Id = id;
            PopulateCutSettingss(ref conn);
        }
        private List<CutSetting> _cutSettings;
        public Guid Id { get; set; }
        public Guid SandBlastid { get; set; }
        public string Value { get; set; }
        /// <summary>
        /// Lazily created so the load loop can add to it directly.
        /// </summary>
        public List<CutSetting> CutSettings {
            get {
                return _cutSettings ?? (_cutSettings = new List<CutSetting>());
            }
            set {
                _cutSettings = value;
            }
        }
        internal void PopulateCutSettingss(ref OleDbConnection oleDbConnection) {
            OleDbDataReader reader = null;
            // The ? is positional in OLE DB, and the ORDER BY leaves CutSettings sorted by cut
            // count, lowest first.
            var sqlCommandStr = "Select * FROM [CutSettings] Where NozzlePositionId = ? order by CutsCount";
            OleDbCommand command;
            try {
                command = new OleDbCommand(sqlCommandStr, oleDbConnection);
                command.Parameters.AddWithValue("@NozzlePositionId", this.Id.ToString());
                reader = command.ExecuteReader();
            }
            catch (Exception ex) {
                throw new Exception("Error executing query on cutsettings table:" + Environment.NewLine + Environment.NewLine + sqlCommandStr, ex);
            }
            try {
                if (reader != null) {
                    while (reader.Read()) {
                        var id = new Guid(reader.GetString(0));
                        // Every field is read by column ordinal, so the table's column order must
                        // match this mapping exactly: 0 is the GUID and 1 through 17 are the
                        // numeric settings in the order listed. A type mismatch in any of them
                        // aborts the whole load.
                        var cutSetting = new CutSetting(Id, id, ref oleDbConnection) {
                            Ry = reader.GetDouble(1),
                            CutCount = reader.GetInt32(2),
                            Precision = reader.GetDouble(3),
                            SfccDigit = reader.GetInt32(4),
                            UpperDice = reader.GetDouble(5),
                            UpperNozzleDiameter = reader.GetDouble(6),
                            DownNozzleDiameter = reader.GetDouble(7),
                            UpperNozzleDistance = reader.GetDouble(8),
                            DownNozzleDistance = reader.GetDouble(9),
                            Ps1 = reader.GetDouble(10),
                            Ps2 = reader.GetDouble(11),
                            Up1 = reader.GetDouble(12),
                            Up2 = reader.GetDouble(13),
                            Dn1 = reader.GetDouble(14),
                            Dn2 = reader.GetDouble(15),
                            Resistance = reader.GetDouble(16),
                            TaperOffset = reader.GetDouble(17)
                        };
                        // The hint in column 18 is optional: if reading it fails, for instance
                        // because the cell is null or the column is absent, the setting keeps an
                        // empty hint instead of aborting the load.
                        var hint = "";
                        try {
                            hint = reader.GetString(18);
                        }
                        catch {
                        }
                        cutSetting.Hint = hint;

                        this.CutSettings.Add(cutSetting);
                    }
                }
            }
            catch (Exception ex) {
                throw new Exception("Error executing reader on cutsettings table:", ex);
            }
            finally {
                if (reader != null)
                    reader.Close();
            }
        }
    }
}
