/*
 * Builds the step table for one tolerance. Rows from Standard Cuts, ordered by CutNumber, go into
 * a first Step labelled "0". SetAdditionalSteps then derives steps "1" and "2" by copying those
 * cuts and shifting offsets by multiples of StepIncrement. Everything runs from the constructor.
 * The extra steps are produced only after the reader is closed, and only when the second cut has a
 * StepIncrement that is not zero.
 */
using System;
using System.Data.OleDb;
using System.Collections.Generic;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Mitsubishi
{
    internal class Tolerance
    {
        /// <summary>
        /// Any StepIncrement within 1e-8 of zero is treated as zero, so no extra steps are
        /// generated for it.
        /// </summary>
        const double Epsilon = 0.00000001;

        private List<Step> _steps;

        internal Tolerance(Guid matThicknessId, Guid id, string value, ref OleDbConnection conn)
        {
            MaterialThicknessId = matThicknessId;
            Value = value;
            Id = id;
            // Running this in the constructor means a new Tolerance already has its complete Steps
            // list.
            PopulatCutDatas(ref conn);
        }

        public Guid Id { get; set; }

        public Guid MaterialThicknessId { get; set; }

        public string Value { get; set; }

        public List<Step> Steps
        {
            get { return _steps ?? (_steps = new List<Step>()); }
            set { _steps = value; }
        }

        /// <summary>
        /// Reads the cut rows into step "0" and then derives the additional steps. Calling it again
        /// would add another set of steps rather than replacing the existing ones.
        /// </summary>
        internal void PopulatCutDatas(ref OleDbConnection oleDbConnection)
        {
            OleDbDataReader oleDbDataReader = null;
            // ORDER BY CutNumber matters because SetAdditionalSteps treats list position 0 as the
            // first cut and position 1 as the second.
            String sSql = "Select * FROM [Standard Cuts] Where ToleranceID = '" + Id.ToString() + "' order by CutNumber";

            try
            {
                OleDbCommand oleDbCommand = new OleDbCommand(sSql, oleDbConnection);
                oleDbDataReader = oleDbCommand.ExecuteReader();
            }
            catch (Exception ex)
            {
                throw new Exception("Error executing query on standard cuts table:" + Environment.NewLine + Environment.NewLine + sSql, ex);
            }

            try
            {
                if (oleDbDataReader != null)
                {
                    //create cut for constant workpiece roughness
                    Step step = new Step(Id, "0");
                    // Step "0" is added before any row is read, so Steps holds at least this one
                    // step even when the table has no rows.
                    Steps.Add(step);

                    Guid guid;
                    int nLowerTapperFrontSurface;

                    int nCutNumber = 0;
                    while (oleDbDataReader.Read())
                    {
                        try
                        {
                            guid = new Guid(oleDbDataReader.GetString(0));
                            // Column 2 is text converted with Convert.ToInt32. It has no fallback,
                            // so text that is not an integer aborts the whole load.
                            nLowerTapperFrontSurface = Convert.ToInt32(oleDbDataReader.GetString(2));

                            int nUpperSurfaceIntegratedTime;
                            try
                            {
                                // The four measurements that follow each fall back to 0 when their
                                // read throws, so a DBNull in one of them does not drop the row.
                                nUpperSurfaceIntegratedTime = oleDbDataReader.GetInt32(3);
                            }
                            catch (Exception)
                            {
                                nUpperSurfaceIntegratedTime = 0;
                            }

                            float nLowerPartSurfaceFinishAccuracy;
                            try
                            {
                                nLowerPartSurfaceFinishAccuracy = oleDbDataReader.GetFloat(4);
                            }
                            catch (Exception)
                            {
                                nLowerPartSurfaceFinishAccuracy = 0;
                            }

                            float nTaperAccuracy;
                            try
                            {
                                nTaperAccuracy = oleDbDataReader.GetFloat(5);
                            }
                            catch (Exception)
                            {
                                nTaperAccuracy = 0;
                            }

                            double nOffset;
                            try
                            {
                                nOffset = oleDbDataReader.GetDouble(6);
                            }
                            catch (Exception)
                            {
                                nOffset = 0;
                            }

                            // The CutData is tagged with this tolerance's Id.
                            step.CutDatas.Add(new CutData(Id, guid, nUpperSurfaceIntegratedTime, nLowerPartSurfaceFinishAccuracy, nTaperAccuracy, nOffset));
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
                throw new Exception("Error executing reader on standard cuts table:", ex);
            }
            finally
            {
                if (oleDbDataReader != null)
                    oleDbDataReader.Close();
            }

            //To have an equivalent table look like egis, we need to set additional steps
            SetAdditionalSteps();
        }

        /// <summary>
        /// Worked example with step "0" = [A (offset 0.20, inc 0.05), B (0.10, 0.02), C]. Step "1"
        /// becomes [A 0.25, B 0.12, B 0.10, C]. Step "2" becomes [A 0.30, B 0.12, B 0.14, B 0.10,
        /// C]. So step "1" has one cut more than step "0" and step "2" has two more. Only the first
        /// and second cuts are shifted or duplicated, and every later cut is copied unchanged.
        /// </summary>
        private void SetAdditionalSteps()
        {
            if (this.Steps.Count == 0)
                return;

            // With fewer than two cuts there is no second cut to duplicate, so only step "0"
            // exists.
            if (this.Steps[0].CutDatas.Count < 2)
                return;

            // The decision rests on the second cut's StepIncrement only; the first cut's value is
            // not checked.
            if (Math.Abs(this.Steps[0].CutDatas[1].StepIncrement - 0) < Epsilon)
                return;

            ///Add Second Step
            Step step1 = new Step(Id, "1");
            this.Steps.Add(step1);
            List<CutData> cutDatas1 = new List<CutData>();
            int i = 0;
            foreach (CutData cd in this.Steps[0].CutDatas)
            {
                // Works on clones of the step "0" rows, and the clone is added before its offset
                // is changed.
                CutData cd_new = cd.Clone();
                cutDatas1.Add(cd_new);

                if (i == 0)
                    cd_new.Offset = (float)(cd_new.Offset + cd_new.StepIncrement);

                // The second cut is cloned before its offset is shifted. The list therefore holds
                // the shifted copy first and then an unshifted copy.
                if (i == 1)
                {
                    CutData newcd = cd_new.Clone();
                    cd_new.Offset = (float)(cd_new.Offset + cd_new.StepIncrement);
                    cutDatas1.Add(newcd);
                    // This extra increment, together with the one below, moves the counter past 1,
                    // so only the first two cuts are treated specially.
                    i++;
                }

                i++;
            }
            step1.CutDatas = cutDatas1;

            ///Add Third Step
            Step step2 = new Step(Id, "2");
            this.Steps.Add(step2);
            List<CutData> cutDatas2 = new List<CutData>();
            i = 0;
            foreach (CutData cd in this.Steps[0].CutDatas)
            {
                CutData cd_new = cd.Clone();
                cutDatas2.Add(cd_new);

                if (i == 0)
                    cd_new.Offset = (float)(cd_new.Offset + 2 * cd_new.StepIncrement);

                if (i == 1)
                {
                    // Both extra copies are taken from the unshifted second cut. The first is
                    // moved by two increments and the second keeps the original offset, while
                    // cd_new moves by one increment.
                    CutData newcd1 = cd_new.Clone();
                    CutData newcd2 = cd_new.Clone();
                    newcd1.Offset = (float)(newcd1.Offset + 2 * newcd1.StepIncrement);
                    cd_new.Offset = (float)(cd_new.Offset + cd_new.StepIncrement);
                    cutDatas2.Add(newcd1);
                    cutDatas2.Add(newcd2);
                    i++;
                }

                i++;
            }
            step2.CutDatas = cutDatas2;
        }
    }
}
