/*
 * Loads one wire-diameter entry and then every Wire row whose WireDiameterId matches its Id,
 * creating one WireType per row through the same open connection. Loading runs from the
 * constructor. Failures are wrapped with the table name, and the query failure also carries the
 * SQL text.
 */
using System;
using System.Data.OleDb;
using System.Collections.Generic;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Dordatra
{
    internal class WireDiameter
    {
        private List<WireType> _wireTypes;

        internal WireDiameter(Guid machiningFluidid, Guid id, double value, ref OleDbConnection conn)
        {
            MachiningFluidId = machiningFluidid;
            Value = value;
            Id = id;
            PopulateWireTypes(ref conn);
        }

        /// <summary>
        /// Linear search that returns the first WireType whose Value equals the given text, using
        /// ordinal case-sensitive string equality. It returns null when nothing matches, for
        /// example "0.25" does not match "0.250".
        /// </summary>
        private WireType GetWireType(string value)
        {
            foreach (WireType wt in WireTypes)
            {
                if (wt.Value == value) return wt;
            }
            return null;
        }

        /// <summary>
        /// Never null on read, because the list is created lazily.
        /// </summary>
        public List<WireType> WireTypes
        {
            get { return _wireTypes ?? (_wireTypes = new List<WireType>()); }
            set { _wireTypes = value; }
        }

        public Guid Id { get; set; }

        public Guid MachiningFluidId { get; set; }

        public double Value { get; set; }

        /// <summary>
        /// Appends one WireType per Wire row, keeping the order the database returns them in, since
        /// the query has no ORDER BY.
        /// </summary>
        internal void PopulateWireTypes(ref OleDbConnection oleDbConnection)
        {
            OleDbDataReader oleDbDataReader = null;
            String sSql = "Select * FROM [Wire] Where WireDiameterId = '" + Id.ToString() + "'";

            try
            {
                OleDbCommand oleDbCommand = new OleDbCommand(sSql, oleDbConnection);
                oleDbDataReader = oleDbCommand.ExecuteReader();
            }
            catch (Exception ex)
            {
                throw new Exception("Error executing query on wire table:" + Environment.NewLine + Environment.NewLine + sSql, ex);
            }

            try
            {
                if (oleDbDataReader != null)
                {
                    Guid guid;
                    string sName;
                    while (oleDbDataReader.Read())
                    {
                        // Column 0 must be Guid text and column 1 is the name. A DBNull in either
                        // column aborts the load.
                        guid = new Guid(oleDbDataReader.GetString(0));
                        sName = oleDbDataReader.GetString(1);

                        // The WireType constructor gets the connection while this reader is still
                        // open.
                        WireTypes.Add(new WireType(Id, guid, sName, ref oleDbConnection));
                    }
                }
            }
            catch (Exception ex)
            {
                throw new Exception("Error executing reader on wire table:", ex);
            }
            finally
            {
                if (oleDbDataReader != null)
                    oleDbDataReader.Close();
            }
        }
    }
}
