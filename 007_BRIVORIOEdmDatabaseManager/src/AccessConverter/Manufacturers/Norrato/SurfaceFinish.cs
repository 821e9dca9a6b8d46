/*
 * Reads the Cuts rows of one surface finish, ordered by CutNumber, and turns each row into a
 * CutData. The cuts load during construction, so the connection passed in must be open. Columns 1
 * to 3 each fall back to 0 when they cannot be read as the expected type. Columns 0 and 6 have no
 * fallback, so a bad value in either aborts the whole load. The reader is closed in finally; the
 * connection stays with the caller.
 */
using System;
using System.Collections.Generic;
using System.Data.OleDb;
using System.Text;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Norrato
{    
    /// <summary>
    /// Norrato surface-finish node. Constructing it loads its cut rows at once through the caller's
    /// open connection.
    /// </summary>
    internal class SurfaceFinish
    {
        private List<CutData> _cutDatas;

        /// <summary>
        /// Id is set before PopulatCutDatas, since the query filters on it.
        /// </summary>
        internal SurfaceFinish(Guid matThicknessId, Guid id, string value, ref OleDbConnection conn)
        {
            MaterialThicknessId = matThicknessId;
            Value = value;
            Id = id;
            PopulatCutDatas(ref conn);
        }

        #region Properties

        public Guid Id { get; set; }

        public Guid MaterialThicknessId { get; set; }

        public string Value { get; set; }

        public List<CutData> CutDatas
        {
            get { return _cutDatas ?? (_cutDatas = new List<CutData>()); }
            set { _cutDatas = value; }
        }


        #endregion

        #region Internal methods

        internal void PopulatCutDatas(ref OleDbConnection oleDbConnection)
        {
            OleDbDataReader oleDbDataReader = null;
            // Ordering by CutNumber makes CutDatas follow the cut sequence stored in the table.
            string query = "Select * FROM [Cuts] Where SurfaceFinishID = ? order by CutNumber";
            OleDbCommand oleDbCommand;
            try
            {
                oleDbCommand = new OleDbCommand(query, oleDbConnection);
                oleDbCommand.Parameters.AddWithValue("@SurfaceFinishID", Id.ToString());
                oleDbDataReader = oleDbCommand.ExecuteReader();
            }
            catch (Exception ex)
            {
                throw new Exception("Error executing query on Cuts table:" + Environment.NewLine + Environment.NewLine + query, ex);
            }

            int cnt = 0;

            try
            {
                Guid matId;
                int spool;
                double feedrate;
                double offset;
                double stepincrement;
                if (oleDbDataReader != null)
                    while (oleDbDataReader.Read())
                    {
                        try
                        {
                            // Column 0 is the cut row's own id. It becomes the CutData's Id and
                            // must be parseable Guid text.
                            matId = new Guid(oleDbDataReader.GetString(0));

                            // Column 6 must be readable as Int32. There is no fallback here, so a
                            // null or a non-integer throws and the load fails.
                            stepincrement = oleDbDataReader.GetInt32(6);

                            try
                            {
                                // GetInt32 throws on DBNull or on a non-integer column, and the
                                // catch turns either case into 0. For example, an empty spool
                                // field yields Crit 0.
                                spool = oleDbDataReader.GetInt32(1);
                            }
                            catch (Exception)
                            {
                                spool = 0;
                            }


                            try
                            {
                                // A null or non-double feedrate becomes 0 instead of failing the
                                // row.
                                feedrate = oleDbDataReader.GetDouble(2);
                            }
                            catch (Exception)
                            {
                                feedrate = 0;
                            }

                            try
                            {
                                // The offset falls back to 0 in the same way.
                                offset = oleDbDataReader.GetDouble(3);
                            }
                            catch (Exception)
                            {
                                offset = 0;
                            }

                            // The surface finish's Id goes into the ToleranceId slot; the row's
                            // spool value becomes Crit.
                            CutDatas.Add(new CutData(Id, matId, spool, feedrate, offset));
                            cnt++;
                        }
                        catch (Exception e)
                        {
                            throw e;
                        }
                    }
            }
            catch (Exception ex)
            {
                // Wraps every failure from the loop, including ones from column 0 or column 6.
                throw new Exception("Error executing reader on Cuts table:", ex);
            }
            finally
            {
                // Closes the reader only; the shared connection is left open.
                if (oleDbDataReader != null)
                    oleDbDataReader.Close();
            }
        }

        #endregion
    }
}
