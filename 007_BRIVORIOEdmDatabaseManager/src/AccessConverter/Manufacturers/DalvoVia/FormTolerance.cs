/*
 * Loads one tolerance entry from an Access database over an OleDb connection that it uses as
 * passed, without opening or closing it. The constructor stores the ids and value, then reads the
 * matching CutSettings row into the scalar properties, and then reads the Cuts rows for that
 * settings id into CutDatas. The order matters because the Cuts query filters on CutSettingsId,
 * which only PopulatCutInfo assigns. If no CutSettings row matches, CutSettingsId stays Guid.Empty
 * and the Cuts query searches for that. Every query or reader failure is rethrown wrapped in an
 * Exception that names the table.
 */
using System;
using System.Data.OleDb;
using System.Collections.Generic;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.DalvoVia
{
    internal class FormTolerance
    {
        /// <summary>
        /// Backing field for CutDatas. The getter creates it on first access.
        /// </summary>
        private List<CutData> _cutDatas;

        /// <summary>
        /// The two populate calls must stay in this order, because the second one reads the
        /// CutSettingsId that the first one sets.
        /// </summary>
        internal FormTolerance(Guid nozzleid, Guid id, double value, ref OleDbConnection conn)
        {
            Nozzleid = nozzleid;
            Value = value;
            Id = id;
            PopulatCutInfo(ref conn);
            PopulatCutDatas(ref conn);
        }

        public Guid Id { get; set; }

        public Guid Nozzleid { get; set; }

        public double Value { get; set; }

        public Guid CutSettingsId { get; set; }

        public double Ra { get; set; }

        public double Tf { get; set; }

        public double Tkm { get; set; }

        public double Speed { get; set; }

        public string SandBlast { get; set; }

        public int Option { get; set; }

        public List<CutData> CutDatas
        {
            // The getter never returns null. Assigning null through the setter only means the next
            // read creates a fresh empty list.
            get { return _cutDatas ?? (_cutDatas = new List<CutData>()); }
            set { _cutDatas = value; }
        }

        /// <summary>
        /// Reads every CutSettings row for this Id. Each row overwrites the same properties, so
        /// when there are several rows the last one read wins. Columns are read by position: 0 is
        /// the id text, 2 to 5 are the measurements, 6 is the sand-blast flag and 7 is the option.
        /// </summary>
        internal void PopulatCutInfo(ref OleDbConnection oleDbConnection)
        {
            OleDbDataReader oleDbDataReader = null;
            // Id is formatted with Guid.ToString, which gives hyphenated lowercase hex. It is
            // compared as quoted text, so the FormToleranceId column must hold ids in that same
            // form.
            String sSql = "Select * FROM [CutSettings] Where FormToleranceId = '" + Id.ToString() + "'";

            try
            {
                OleDbCommand oleDbCommand = new OleDbCommand(sSql, oleDbConnection);
                oleDbDataReader = oleDbCommand.ExecuteReader();
            }
            catch (Exception ex)
            {
                // A failure to execute the command is wrapped with the full SQL text, so the
                // failing statement shows up in the message chain.
                throw new Exception("Error executing query on CutSettings table:" + Environment.NewLine + Environment.NewLine + sSql, ex);
            }

            try
            {
                if (oleDbDataReader != null)
                {
                    while (oleDbDataReader.Read())
                    {
                        try
                        {
                            // Column 0 must be text holding a Guid. A DBNull value or a malformed
                            // id throws here, and that is rethrown and wrapped as a reader error.
                            CutSettingsId = new Guid(oleDbDataReader.GetString(0));
                            int sBlast = oleDbDataReader.GetInt32(6);
                            // Any nonzero integer counts as sand blasting. For example, 1 and -1
                            // both give "Yes", and only 0 gives "No".
                            if (sBlast == 0)
                            {
                                this.SandBlast = "No";
                            }
                            else
                            {
                                this.SandBlast = "Yes";
                            }
                            Option = oleDbDataReader.GetInt32(7);

                            // Each measurement is read on its own and falls back to 0 if the read
                            // throws, for example on DBNull. One missing value therefore does not
                            // abort the row.
                            try
                            {
                                Ra = oleDbDataReader.GetDouble(2);
                            }
                            catch (Exception)
                            {
                                Ra = 0;
                            }

                            try
                            {
                                Tf = oleDbDataReader.GetDouble(3);
                            }
                            catch (Exception)
                            {
                                Tf = 0;
                            }

                            try
                            {
                                Tkm = oleDbDataReader.GetDouble(4);
                            }
                            catch (Exception)
                            {
                                Tkm = 0;
                            }

                            try
                            {
                                Speed = oleDbDataReader.GetDouble(5);
                            }
                            catch (Exception)
                            {
                                Speed = 0;
                            }
                        }
                        catch (Exception ex)
                        {
                            throw ex;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Wraps any failure while reading rows, including a bad id in column 0. The
                // original exception is kept as the inner exception.
                throw new Exception("Error executing reader on CutSettings table:", ex);
            }
            finally
            {
                // The reader is closed on every path, including exceptions. The connection itself
                // is left open for the caller and for the next query.
                if (oleDbDataReader != null)
                    oleDbDataReader.Close();
            }
        }

        /// <summary>
        /// Appends one CutData per Cuts row, in CutNumber order. Calling this a second time adds
        /// duplicates rather than replacing the list.
        /// </summary>
        internal void PopulatCutDatas(ref OleDbConnection oleDbConnection)
        {
            OleDbDataReader oleDbDataReader = null;
            // Relies on CutSettingsId having already been set by PopulatCutInfo.
            String sSql = "Select * FROM [Cuts] Where CutSettingsId = '" + CutSettingsId.ToString() + "' order by CutNumber";

            try
            {
                OleDbCommand oleDbCommand = new OleDbCommand(sSql, oleDbConnection);
                oleDbDataReader = oleDbCommand.ExecuteReader();
            }
            catch (Exception ex)
            {
                throw new Exception("Error executing query on Cuts table:" + Environment.NewLine + Environment.NewLine + sSql, ex);
            }

            try
            {
                if (oleDbDataReader != null)
                {
                    int nCutNumber = 0;
                    Guid guid;
                    string sGroup;

                    double nNozzleSheetGap;
                    double nPower;

                    while (oleDbDataReader.Read())
                    {
                        try
                        {
                            // Columns used: 0 is the id text and 3 is the group text, neither
                            // guarded. A DBNull in either column aborts the whole load. Columns 4
                            // and 5 are the gap and power, which default to 0.
                            guid = new Guid(oleDbDataReader.GetString(0));
                            sGroup = oleDbDataReader.GetString(3);
                            try
                            {
                                nNozzleSheetGap = oleDbDataReader.GetDouble(4);
                            }
                            catch (Exception)
                            {
                                nNozzleSheetGap = 0;
                            }

                            try
                            {
                                nPower = oleDbDataReader.GetDouble(5);
                            }
                            catch (Exception)
                            {
                                nPower = 0;
                            }

                            // Each cut is tagged with this tolerance's Id, not with CutSettingsId.
                            CutDatas.Add(new CutData(Id, guid, sGroup, nNozzleSheetGap, nPower));
                            nCutNumber++;
                        }
                        catch (Exception ex)
                        {
                            throw ex;
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception("Error executing reader on Cuts table:", ex);
            }
            finally
            {
                if (oleDbDataReader != null)
                    oleDbDataReader.Close();
            }
        }
    }
}
