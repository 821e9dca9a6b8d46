/*
 * Loads a machine's wire catalogue from an Access file into a list of wire diameters, each holding
 * the wire types of that diameter. PopulateMachine opens a Jet OLE DB connection and reads this
 * machine's rows from the Wire Types table. It splits each description into a numeric diameter
 * string and the remaining name, then groups the rows by that string, using GetWireDiameter to
 * skip diameters already built. Each WireType is constructed while the same connection is still
 * open, and the connection is closed only in the finally block.
 */
using System;
using System.Collections.Generic;
using System.Data.OleDb;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Mitsubishi
{
    internal class Machine : BaseMachine
    {
        private List<WireDiameter> _wireDiameters;

        internal Machine(Guid id,string name, string mdbpath)
        {
            Id = id;
            Name = name;
            MdbPath = mdbpath;
        }

        public List<WireDiameter> WireDiameters
        {
            // Created lazily on first read, so callers and PopulateMachine can add to it without a
            // null check; assigning null through the setter yields a new empty list on the next
            // read.
            get { return _wireDiameters ?? (_wireDiameters = new List<WireDiameter>()); }
            set { _wireDiameters = value; }
        }
        
        /// <summary>
        /// Opens and return a connection to the Access database file
        /// </summary>
        /// <returns>An OleDb Connection Object that MUST be closed by the calling application</returns>
        private OleDbConnection GetConnection()
        {
            OleDbConnection conn = null;
            conn = new OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" + MdbPath);
            conn.Open();
            return conn;
        }

        /// <summary>
        /// Reads the Wire data from an Access MDB File into a nested wire types list in the class
        /// </summary>
        public void PopulateMachine()
        {
            OleDbConnection conn = null;

            try
            {
                conn = GetConnection();
            }
            catch(Exception ex)
            {
                throw new Exception("Error connecting to database file:" + Environment.NewLine + Environment.NewLine + MdbPath,ex);
            }

            OleDbDataReader reader = null;
            var query = "Select * FROM [Wire Types] Where MachineId = ? order by WireDescription";

            OleDbCommand cmd;
        
            try
            {
                cmd = new OleDbCommand(query, conn);
                // OleDb binds parameters by position to the ? placeholder, so the name here does
                // not decide the match; the Guid is sent in string form to compare with the
                // MachineId column.
                cmd.Parameters.AddWithValue("MachineId", Id.ToString());
                reader = cmd.ExecuteReader();
            }
            catch(Exception ex)
            {
                throw new Exception("Error executing query on wire types table:" + Environment.NewLine + Environment.NewLine + query,ex);
            }

            try
            {
                var wireData = new List<WireData>();
                if (reader != null)
                {
                    while (reader.Read())
                    {
                        WireData wireDataItem = new WireData();
                        try
                        {
                            // Column 0 must hold a Guid string and column 1 the description; a
                            // failure here propagates and is wrapped by the outer catch.
                            wireDataItem.Id = new Guid(reader.GetString(0));
                            var wireDescription = reader.GetString(1);
                            // Example: "Brass 0.25mm" is split at every character that is not a
                            // digit or dot, and joining the pieces gives diameter "0.25" and name
                            // "Brass mm".
                            wireDataItem.WireDiameter = ExtractNumbers(wireDescription);
                            wireDataItem.WireName = wireDescription.Replace(wireDataItem.WireDiameter, "");
                            wireData.Add(wireDataItem);
                        }
                        catch(Exception ex)
                        {
                            throw ex;
                        }                      
                    }
                }
                foreach (var iWireData in wireData)
                {
                    var wireDiameter = GetWireDiameter(iWireData.WireDiameter);

                    // Only the first row with a new diameter creates the group and supplies its
                    // Id; the inner loop then collects every row with that diameter, so later rows
                    // with the same value are skipped here.
                    if (wireDiameter == null)
                    {
                        wireDiameter = new WireDiameter(this.Id, iWireData.Id, iWireData.WireDiameter);
                        this.WireDiameters.Add(wireDiameter);
                        foreach (var iWireData2 in wireData)
                        {
                            if (iWireData2.WireDiameter == wireDiameter.Value)
                            {
                                wireDiameter.WireTypes.Add(new WireType(Id, iWireData2.Id,iWireData2.WireName,ref conn));
                            }
                        }
                    }
                }
            }
            catch(Exception ex)
            {
                throw new Exception("Error executing reader on wire types table:",ex);
            }
            finally
            {
                if (reader != null)
                {
                    reader.Close();
                }

                // Closing here keeps conn open through the whole grouping loop, where it is passed
                // by ref to each WireType.
                conn.Close();
            }
        }

        private string ExtractNumbers(string expr)
        {
            return string.Join(null, System.Text.RegularExpressions.Regex.Split(expr, "[^.\\d]"));
        }

        private WireDiameter GetWireDiameter(string value)
        {
            foreach (var wireDiam in this.WireDiameters)
            {
                if (wireDiam.Value == value)
                {
                    return wireDiam;
                }
            }
            return null;
        }

        private struct WireData
        {
            public string WireDiameter {get;set;}
            public string WireName { get; set; }
            public Guid Id { get; set; }
        }
    }
}
