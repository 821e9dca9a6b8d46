/*
 * Opens the machine's Access file and reads every Wire Type row for this machine, sorted by
 * WireDescription, into temporary WireData records. It then groups those records by diameter text:
 * the first wire with an unseen diameter creates a WireDiameter, and every wire sharing that text
 * becomes a WireType under it. Each WireType receives the open connection. For example, rows A
 * 0.25, B 0.3 and C 0.25 give diameter "0.25", holding A and C and using A's id, then "0.3",
 * holding B and using B's id. The connection is closed only after all of this nested loading ends.
 */
using System;
using System.Collections.Generic;
using System.CodeDom;
using System.Data.OleDb;
using System.Globalization;


namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Norrato
{
    /// <summary>
    /// Norrato machine. WireDiameters is filled from the Wire Type table only when PopulateMachine is
    /// called.
    /// </summary>
    internal class Machine : BaseMachine
    {
        /// <summary>
        /// Backing list for WireDiameters, created on first read.
        /// </summary>
        private List<WireDiameter> _wireDiameters;

        internal Machine(Guid id, string name, string control, string mdbpath)
        {
            Id = id;
            Name = name;
            Control = control;
            MdbPath = mdbpath;           
        }

        #region Properties

        public string Control { get; set; }

        public List<WireDiameter> WireDiameters
        {
            get { return _wireDiameters ?? (_wireDiameters = new List<WireDiameter>()); }
            set { _wireDiameters = value; }
        }

        #endregion
        
        #region Internal methods

        private OleDbConnection GetConnection()
        {
            OleDbConnection conn = null;
            string connString = "Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" + MdbPath;

            conn = new OleDbConnection(connString);
            conn.Open();
            return conn;
        }

        /// <summary>
        /// Populates whole machine.
        /// </summary>
        public void PopulateMachine()
        {
            OleDbConnection conn = null;
            try
            {
                conn = GetConnection();
            }
            catch (Exception ex)
            {
                throw new Exception("Error connecting to database file:" + Environment.NewLine + Environment.NewLine + MdbPath, ex);
            }

            OleDbDataReader oleDbDataReader = null;
            // The ORDER BY fixes both the order of the diameters, by first appearance, and the
            // order of the wire types inside each diameter.
            string query = "Select * FROM [Wire Type] Where MachineId = ? order by WireDescription";
            OleDbCommand oleDbCommand;
            try
            {
                oleDbCommand = new OleDbCommand(query, conn);
                oleDbCommand.Parameters.AddWithValue("@MachineId", Id.ToString());
                oleDbDataReader = oleDbCommand.ExecuteReader();
            }
            catch (Exception ex)
            {
                // The finally block is not reached on this path, so the connection is closed here;
                // close errors are ignored so the query error stays the one reported.
                try
                {
                    conn.Close();
                }
                catch { }
                throw new Exception("Error executing query on Wire Type table:" + Environment.NewLine + Environment.NewLine + query, ex);
            }

            List<WireData> wireDatas;

            try
            {
                wireDatas = new List<WireData>();
                if (oleDbDataReader != null)
                    while (oleDbDataReader.Read())
                    {
                        // WireData is a struct, so its fields are set before Add; the list stores
                        // a copy.
                        WireData tempWireData = new WireData();
                        try
                        {
                            tempWireData.Id = new Guid(oleDbDataReader.GetString(0));
                            tempWireData.WireName = oleDbDataReader.GetString(1);
                            // Column 5 is formatted with the invariant culture so the text reads
                            // "0.25" and not "0,25". Equal double values always give identical
                            // text, which is what the grouping compares.
                            tempWireData.WireDiameter = oleDbDataReader.GetDouble(5).ToString(CultureInfo.InvariantCulture);
                            wireDatas.Add(tempWireData);
                        }
                        catch (Exception ex)
                        {
                            throw ex;
                        }
                    }

                // Populate all Wire Diameters with Wire Types
                foreach (WireData wireDiameterData in wireDatas)
                {
                    // Skips a diameter that is already built, because all of its wire types were
                    // added when it was first seen.
                    if (WireDiameters.Exists(d => d.Value == wireDiameterData.WireDiameter))
                        continue;

                    // Create new Wire Diameter and add it to list
                    WireDiameter wireDiameter = new WireDiameter(Id, wireDiameterData.Id, wireDiameterData.WireDiameter);
                    WireDiameters.Add(wireDiameter);

                    // Populate Wire Diameters Wire Types
                    foreach (WireData wireTypeData in wireDatas)
                    {
                        // Scans the whole list again, so every wire with matching text, earlier or
                        // later, is attached. The grouping costs n squared comparisons.
                        if (wireTypeData.WireDiameter == wireDiameter.Value)
                        {
                            // WireType receives the machine Id, not the diameter's id, and it uses
                            // the still-open connection.
                            wireDiameter.WireTypes.Add(new WireType(Id, wireTypeData.Id, wireTypeData.WireName, ref conn)); 
                        }
                    }
                }
               
            }
            catch (Exception ex)
            {
                // Also wraps failures from nested WireType construction.
                throw new Exception("Error executing reader on Wire Type:", ex);
            }
            finally
            {
                if (oleDbDataReader != null)
                    oleDbDataReader.Close();
                // Runs after all nested WireType loads have finished with the connection.
                conn.Close();
            }

        }
        #endregion

        /// <summary>
        /// Temporary per-row holder that is used only for grouping within PopulateMachine.
        /// </summary>
        private struct WireData
        {
            public string WireDiameter { get; set; }
            public string WireName { get; set; }
            public Guid Id { get; set; }
        }
    }
}
