/*
 * Represents one thickness whose Value is numeric, and during construction it loads the
 * MachiningType rows whose ThicknessID equals its own Id. It uses the caller's open connection.
 * The first constructor argument is kept as ThicknessId, the parent's key, and the query does not
 * use it. Each MachiningType is created with this thickness's Id and the same connection while the
 * reader is still open.
 */
using System;
using System.Collections.Generic;
using System.Data.OleDb;
using BRIVORIO.EdmDatabaseManager.Properties;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Dordatra
{

    /// <summary>
    /// Dordatra material thickness. Unlike the other tree levels, its Value is numeric.
    /// </summary>
    class MaterialThickness
    {
        internal MaterialThickness(Guid thicknessid, Guid id, double value, ref OleDbConnection conn)
        {
            ThicknessId = thicknessid;
            Value = value;
            Id = id;

            // Loading runs inside the constructor, so a query or read failure escapes from new
            // MaterialThickness and no partly loaded object is returned.
            PopulateMachiningTypes(ref conn);
        }

        public Guid Id { get; set; }

        public Guid ThicknessId { get; set; }

        public double Value { get; set; }

        public List<MachiningType> MachiningTypes
        {
            // The list is created on first read, so this getter never returns null, even after
            // null has been assigned.
            get { return _machiningTypes ?? (_machiningTypes = new List<MachiningType>()); }
            set { _machiningTypes = value; }
        }
        private List<MachiningType> _machiningTypes;

        internal void PopulateMachiningTypes(ref OleDbConnection oleDbConnection)
        {

            OleDbDataReader oleReader = null;

            string query = "Select * FROM [MachiningType] Where ThicknessID = ?";

            OleDbCommand oleCmd;
            try
            {
                oleCmd = new OleDbCommand(query, oleDbConnection);
                // The ? is bound by position. The Id is sent as text because ids in this file are
                // read back with GetString.
                oleCmd.Parameters.AddWithValue("ThicknessID", Id.ToString());
                oleReader = oleCmd.ExecuteReader();

            }
            catch (Exception exc)
            {
                throw new Exception("Error executing query on MachiningType table:" + Environment.NewLine + Environment.NewLine + query, exc);
            }
            try
            {
                if (oleReader != null)
                {
                    while (oleReader.Read())
                    {
                        //Since Id is required, we'll use its result to determin success/failure and its event to set up the message.
                        var itemId = new Guid(oleReader.GetString(0));
                        // Column 1 is read as text for the machining type, unlike this class's own
                        // Value, which is a double.
                        var itemValue = oleReader.GetString(1);
                        MachiningTypes.Add(new MachiningType(Id, itemId, itemValue, ref oleDbConnection));

                    }
                }
            }
            catch (Exception exc)
            {
                throw new Exception("Error executing reader on MachiningType table:", exc);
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
