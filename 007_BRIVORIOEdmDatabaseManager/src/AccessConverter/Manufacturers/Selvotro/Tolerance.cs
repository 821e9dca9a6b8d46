/*
 * Represents one tolerance, and during construction it loads its cut passes from the Standard Cuts
 * rows whose ToleranceID equals its own Id. It uses the caller's open connection. Rows come back
 * in CutNumber order, so CutDatas lists the passes in that order. Each pass keeps this tolerance's
 * Id as its parent key, and each new pass is appended to the list.
 */
using System;
using System.Collections.Generic;
using System.Data.OleDb;
using BRIVORIO.EdmDatabaseManager.Properties;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Selvotro
{
    /// <summary>
    /// Selvotro tolerance under a material thickness. The constructor loads its cut passes.
    /// </summary>
    class Tolerance
    {
        internal Tolerance(Guid matThicknessId, Guid id, string value, ref OleDbConnection conn)
        {
            MaterialThicknessId = matThicknessId;
            Value = value;
            Id = id;

            PopulatCutDatas(ref conn);
        }

        public Guid Id { get; set; }

        public Guid MaterialThicknessId { get; set; }

        public string Value { get; set; }

        public List<CutData> CutDatas
        {
            get { return _cutDatas ?? (_cutDatas = new List<CutData>()); }
            set { _cutDatas = value; }
        }
        private List<CutData> _cutDatas;

        internal void PopulatCutDatas(ref OleDbConnection oleDbConnection)
        {

            OleDbDataReader oleReader = null;

            // Ordering by CutNumber is what makes the list position of a pass match its pass
            // number.
            string query = "Select * FROM [Standard Cuts] Where ToleranceID = ? order by CutNumber";

            OleDbCommand oleCmd;
            try
            {
                oleCmd = new OleDbCommand(query, oleDbConnection);
                // The ? is bound by position, and the Id is passed as text.
                oleCmd.Parameters.AddWithValue("ToleranceID", Id.ToString());
                oleReader = oleCmd.ExecuteReader();

            }
            catch (Exception exc)
            {
                throw new Exception("Error executing query on Standard Cuts table:" + Environment.NewLine + Environment.NewLine + query, exc);
            }
            try
            {
                if (oleReader != null)
                {
                    int cutNo = 0;
                    while (oleReader.Read())
                    {
                        try
                        {
                            //Since Id is required, we'll use its result to determin success/failure and its event to set up the message.
                            var itemId = new Guid(oleReader.GetString(0));

                            int power;
                            try
                            {
                                // GetInt32 throws when column 3 is null or is not a 32-bit
                                // integer. The catch turns that into a power of 0, so a bad power
                                // value never stops the load.
                                power = oleReader.GetInt32(3);
                            }
                            catch (Exception)
                            {
                                power = 0;
                            }

                            float offset;
                            try
                            {
                                // In the same way, a null or non-single value in column 4 becomes
                                // an offset of 0. A null or malformed Id in column 0 still aborts
                                // the load.
                                offset = oleReader.GetFloat(4);
                            }
                            catch (Exception)
                            {
                                offset = 0;
                            }

                            // Passes are appended, so calling PopulatCutDatas again duplicates
                            // them.
                            CutDatas.Add(new CutData(Id, itemId, power, offset));
                            cutNo ++;
                        }
                        catch (Exception exc)
                        {
                            throw exc;
                        }
                    }
                }
            }
            catch (Exception exc)
            {
                throw new Exception("Error executing reader on Standard Cuts table:", exc);
            }
            finally
            {
                if (oleReader != null)
                {
                    oleReader.Close();
                }
            }
        }
    }
}
