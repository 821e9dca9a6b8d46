/*
 * Holds one machine and groups its wire rows by diameter when PopulateMachine is called. The Wire
 * Types rows for this machine are read in WireDescription order into a list. Each description is
 * split into a diameter string made of its digits and dots and a name made of the rest. The
 * grouping pass then creates a WireDiameter for each diameter string the first time it appears,
 * and builds a WireType for every row with that same string. All of this runs over a connection
 * PopulateMachine opens from MdbPath and closes at the end.
 */
using System;
using System.Collections.Generic;
using System.Data.OleDb;
using System.Text;
using BRIVORIO.EdmDatabaseManager.Properties;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Selvotro
{
    /// <summary>
    /// Selvotro machine. Its wire tree is built only when PopulateMachine runs, and that call opens
    /// and closes its own connection.
    /// </summary>
    class Machine : BaseMachine
    {
        public List<WireDiameter> WireDiameters
        {
            get { return _wireDiameters ?? (_wireDiameters = new List<WireDiameter>()); }
            set { _wireDiameters = value; }
        }
        private List<WireDiameter> _wireDiameters;

        internal Machine(Guid id, string name, string mdbpath)
        {
            Id = id;
            Name = name;
            MdbPath = mdbpath;
        }

        private OleDbConnection GetConnection()
        {
            OleDbConnection connection = null;

            connection = new OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0; Data Source=" + MdbPath);
            connection.Open();
            return connection;
        }

        /// <summary>
        /// On a second call every diameter already exists, so GetWireDiameter finds it and the call
        /// adds nothing new.
        /// </summary>
        internal void PopulateMachine()
        {
            OleDbConnection oleDbConnection = null;
            try
            {
                oleDbConnection = GetConnection();
            }
            catch (Exception e)
            {
                throw new Exception("Error connecting to database file:" + Environment.NewLine + Environment.NewLine + MdbPath, e);
            }

            OleDbDataReader oleReader = null;

            // Sorting by description fixes the order in which diameters are added, and the order
            // of the wire types within each diameter.
            string query = "Select * FROM [Wire Types] Where MachineID = ? order by WireDescription";

            OleDbCommand oleCmd;
            try
            {
                oleCmd = new OleDbCommand(query, oleDbConnection);
                oleCmd.Parameters.AddWithValue("MachineID", Id.ToString());
                oleReader = oleCmd.ExecuteReader();
            }
            catch (Exception exc)
            {
                throw new Exception("Error executing query on Wire Types table:" + Environment.NewLine + Environment.NewLine + query, exc);
            }
            try
            {
                var data = new List<WireData>();
                if (oleReader != null)
                {
                    while (oleReader.Read())
                    {
                        var wd = new WireData();
                        try
                        {
                            wd.Id = new Guid(oleReader.GetString(0));
                            var wireDescription = oleReader.GetString(1);

                            // For "0.25 Brass" the diameter is "0.25" and the name is "Brass".
                            // Every digit and dot anywhere in the description is kept, in order.
                            wd.WireDiameter = ExtractNumbers(wireDescription);

                            // Replace removes every occurrence of the diameter text, and Trim then
                            // drops the spaces left around it.
                            wd.WireName = wireDescription.Replace(wd.WireDiameter, "").Trim();
                            data.Add(wd);
                        }
                        catch (Exception exc)
                        {
                            throw exc;
                        }
                    }
                }
                // All rows are read before this loop runs, so each new diameter can collect its
                // wire types from the full list in one pass.
                foreach (WireData item in data)
                {
                    // If a wire diameter doesn't already exist, create one here...
                    WireDiameter wireDiam = GetWireDiameter(item.WireDiameter);
                    // If the diameter is not created, create it and step through the wire data entries
                    // to find all the items with the same diameter, and add their info here.
                    if (wireDiam == null)
                    {
                        // The diameter takes the machine's Id as its parent and the Id of the
                        // first row that has this diameter.
                        wireDiam = new WireDiameter(Id, item.Id, item.WireDiameter);
                        WireDiameters.Add(wireDiam);
                        foreach (var itemx in data)
                        {
                            // Matching uses the exact string, so "0.25" and "0.250" become two
                            // separate diameters.
                            if (itemx.WireDiameter == wireDiam.Value)
                            {
                                wireDiam.WireTypes.Add(new WireType(Id, itemx.Id, itemx.WireName, ref oleDbConnection));
                            }
                        }
                    }
                }
            }
            catch (Exception exc)
            {
                throw new Exception("Error executing reader on Wire Types table:", exc);
            }
            finally
            {
                if (oleReader != null)
                {
                    oleReader.Close();
                }
                oleDbConnection.Close();
            }


        }

        private string ExtractNumbers(string expr)
        {
            // Regex.Split breaks the text at every character that is neither a digit nor a dot,
            // and joining with null concatenates the pieces that remain. A description with no
            // digits or dots gives an empty string.
            return string.Join(null, System.Text.RegularExpressions.Regex.Split(expr, @"[^.\d]"));
        }

        /// <summary>
        /// Linear search that returns the first diameter with an equal Value, or null when none
        /// matches.
        /// </summary>
        private WireDiameter GetWireDiameter(string value)
        {
            foreach (WireDiameter item in WireDiameters)
            {
                if (item.Value == value)
                {
                    return item;
                }
            }
            return null;
        }

        /// <summary>
        /// Holds one parsed row between the reading pass and the grouping pass.
        /// </summary>
        struct WireData
        {
            public string WireDiameter { get; set; }
            public string WireName { get; set; }
            public Guid Id { get; set; }
        }
    }
}
