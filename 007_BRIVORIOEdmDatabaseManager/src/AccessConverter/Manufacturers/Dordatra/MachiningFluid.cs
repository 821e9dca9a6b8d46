/*
 * Builds one Dordatra machining fluid from an open OLE DB connection and loads its wire diameters
 * during construction. The constructor stores the identifiers and value. It then queries the
 * WireDiameter table for rows whose MachiningFluidId equals this fluid's Id in text form. Each row
 * becomes a WireDiameter that receives this Id as its parent and the same connection. Failures
 * while querying or reading are rethrown wrapped in an exception that names the table.
 */
using System;
using System.Collections.Generic;
using System.Data.OleDb;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Dordatra
{
    internal class MachiningFluid
    {
        List<WireDiameter> _wireDiameters;

        internal MachiningFluid(Guid machineid, Guid id, string value, ref OleDbConnection conn)
        {
            MachineId = machineid;
            Value = value;
            Id = id;
            // Runs last because the query filters on Id, and each child is given this Id as its
            // parent.
            PopulateWireDiameters(ref conn);
        }

        public Guid Id { get; set; }
        public Guid MachineId { get; set; }
        public string Value { get; set; }
        public List<WireDiameter> WireDiameters
        {
            // Created on first read, so the list is never null even if nothing was loaded.
            get { return _wireDiameters ?? (_wireDiameters = new List<WireDiameter>()); }
            set { _wireDiameters = value; }
        }
        internal void PopulateWireDiameters(ref OleDbConnection oleDbConnection)
        {
            OleDbDataReader reader = null;
            string sqlselect = "Select * FROM [WireDiameter] Where MachiningFluidId = ?";

            OleDbCommand command;

            try
            {
                command = new OleDbCommand(sqlselect, oleDbConnection);
                // OLE DB matches "?" placeholders by position, so the parameter name is not what
                // binds it; the Guid is sent as text.
                command.Parameters.AddWithValue("@MachiningFluidId", Id.ToString());
                reader = command.ExecuteReader();
            }
            catch (Exception e)
            {
                throw new Exception("Error executing query on WireDiameter table:" + Environment.NewLine + Environment.NewLine + sqlselect, e);
            }

            try
            {
                if (reader != null)
                    while (reader.Read())
                    {
                        // Relies on the column order of SELECT *: column 0 is read as a Guid
                        // string and column 1 as a double.
                        var id = new Guid(reader.GetString(0));
                        var value = reader.GetDouble(1);

                        // The connection is passed on while this reader is still open.
                        WireDiameters.Add(new WireDiameter(Id, id, value, ref oleDbConnection));
                    }
            }
            catch (Exception e)
            {
                throw new Exception("Error executing reader on WireDiameter table:", e);
            }
            finally
            {
                // Runs even when a wrapped exception is being thrown.
                if (reader != null)
                    reader.Close();
            }
        }
    }
}
