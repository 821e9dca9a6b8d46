/*
 * Loads a tolerance's tapers eagerly at construction, using the caller's open connection.
 * GetTechnologyPriorityIds first collects the TechnologyPriority ids for this tolerance and closes
 * its reader. PopulateTapers then queries TaperAngle once per id and appends a Taper for each row.
 * Readers are closed here, but the connection is left open for its owner. Errors are wrapped with
 * the table name, and failures from nested Taper constructors are wrapped the same way.
 */
using System;
using System.Collections.Generic;
using System.Data.OleDb;
using System.Text;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.DalvoVia
{
    /// <summary>
    /// DalvoVia tolerance node. Tapers are reached in two steps: the TechnologyPriority rows
    /// under this tolerance, then the TaperAngle rows of each. All of them end up in one flat
    /// Tapers list.
    /// </summary>
    internal class Tolerance
    {
        private List<Taper> _tapers;

        /// <summary>
        /// Id must be assigned before PopulateTapers runs, because the queries filter on it. The
        /// connection must already be open.
        /// </summary>
        internal Tolerance(Guid matThicknessId, Guid id, double value, ref OleDbConnection conn)
        {
            MaterialThicknessId = matThicknessId;
            Value = value;
            Id = id;
            PopulateTapers(ref conn);
        }

        #region Properties

        public Guid Id { get; set; }

        public Guid MaterialThicknessId { get; set; }

        public double Value { get; set; }

        public List<Taper> Tapers
        {
            // Creates an empty list on first read, so Tapers.Add below never meets null.
            get { return _tapers ?? (_tapers = new List<Taper>()); }
            set { _tapers = value; }
        }

        #endregion

        #region Internal methods

        internal void PopulateTapers(ref OleDbConnection oleDbConnection)
        {
            // All ids are gathered before any TaperAngle query starts, so the TechnologyPriority
            // reader is already closed while the tapers load.
            List<Guid> technologyPriorityIds = GetTechnologyPriorityIds(ref oleDbConnection);
            foreach (Guid technologyPriorityId in technologyPriorityIds)
            {
                OleDbDataReader oleDbDataReader = null;
                // OLE DB matches "?" by position; the priority id is sent as Guid text.
                string query = "Select * FROM [TaperAngle] Where TechnologyPriorityId = ?";
                OleDbCommand oleDbCommand;
                try
                {
                    oleDbCommand = new OleDbCommand(query, oleDbConnection);
                    oleDbCommand.Parameters.AddWithValue("@TechnologyPriorityId", technologyPriorityId.ToString());
                    oleDbDataReader = oleDbCommand.ExecuteReader();
                }
                catch (Exception ex)
                {
                    throw new Exception("Error executing query on TaperAngle table:" + Environment.NewLine + Environment.NewLine + query, ex);
                }

                Guid id; int value;
                try
                {
                    if (oleDbDataReader != null)
                        while (oleDbDataReader.Read())
                        {
                            try
                            {
                                id = new Guid(oleDbDataReader.GetString(0));
                                // Column 1 must be readable as Int32. Any other type throws, and
                                // the exception is wrapped below.
                                value = oleDbDataReader.GetInt32(1);
                                // The tolerance's own Id becomes the parent id. Each Taper
                                // receives the same connection while this reader is still open.
                                Tapers.Add(new Taper(Id, id, value, ref oleDbConnection));
                            }
                            catch (Exception e)
                            {
                                throw e;
                            }
                        }
                }
                catch (Exception ex)
                {
                    throw new Exception("Error executing reader on TaperAngle table:", ex);
                }
                finally
                {
                    // Only the reader is closed, so the caller's connection stays usable for the
                    // next priority id and for sibling objects.
                    if (oleDbDataReader != null)
                        oleDbDataReader.Close();
                }
            }
        }

        /// <summary>
        /// Returns an empty list when no TechnologyPriority row references this tolerance;
        /// PopulateTapers then adds nothing.
        /// </summary>
        private List<Guid> GetTechnologyPriorityIds(ref OleDbConnection oleDbConnection)
        {
            List<Guid> result = new List<Guid>();
            OleDbDataReader oleDbDataReader = null;
            string query = "Select * FROM [TechnologyPriority] Where ToleranceId = ?";
            OleDbCommand oleDbCommand;
            try
            {
                oleDbCommand = new OleDbCommand(query, oleDbConnection);
                oleDbCommand.Parameters.AddWithValue("@ToleranceId", Id.ToString());
                oleDbDataReader = oleDbCommand.ExecuteReader();
            }
            catch (Exception ex)
            {
                throw new Exception("Error executing query:" + Environment.NewLine + Environment.NewLine + query, ex);
            }

            try
            {
                if (oleDbDataReader != null)
                    while (oleDbDataReader.Read())
                    {
                        try
                        {
                            // Column 0 must contain text that the Guid constructor can parse.
                            // Otherwise it throws FormatException, which is wrapped below.
                            Guid id = new Guid(oleDbDataReader.GetString(0));
                            result.Add(id);
                        }
                        catch (Exception e)
                        {
                            throw e;
                        }
                    }
                // The finally block still closes the reader before the caller receives the list.
                return result;
            }
            catch (Exception ex)
            {
                throw new Exception("Error executing reader:", ex);
            }
            finally
            {
                if (oleDbDataReader != null)
                    oleDbDataReader.Close();
            }
        }

        #endregion

    }
}
