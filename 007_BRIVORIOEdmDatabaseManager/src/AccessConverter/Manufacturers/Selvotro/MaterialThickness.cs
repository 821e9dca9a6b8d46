/*
 * Builds one Selvotro material thickness and, while it is constructed, loads the Angle rows whose
 * WorkpieceThicknessID equals its Id in text form. Each row's column 0 is parsed as a Guid and
 * column 1 is read as text. Every row becomes an Angle that takes this Id as its parent and the
 * same open connection. Errors are rethrown wrapped with the table name, and the reader is closed
 * afterwards.
 */
using System;
using System.Collections.Generic;
using System.Data.OleDb;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Selvotro
{
    internal class MaterialThickness
    {
        List<Angle> _angles;
        internal MaterialThickness(Guid taperid, Guid id, string value, ref OleDbConnection conn)
        {
            TaperId = taperid;
            Value = value;
            Id = id;

            // Despite its name, this call fills Angles; it must come after Id is set because Id is
            // the query filter.
            PopulateTolerances(ref conn);
        }

        public Guid Id { get; set; }
        public Guid TaperId { get; set; }
        public string Value { get; set; }

        public List<Angle> Angles
        {
            // Creates the list on first access, so callers never see null.
            get { return _angles ?? (_angles = new List<Angle>()); }
            set { _angles = value; }
        }

        internal void PopulateTolerances(ref OleDbConnection oleDbConnection)
        {
            OleDbDataReader reader = null;
            string sqlselect = "Select * FROM [Angle] Where WorkpieceThicknessID = ?";

            OleDbCommand command;

            try
            {
                command = new OleDbCommand(sqlselect, oleDbConnection);
                // Only the position of "?" binds the value; the Guid is compared as a string.
                command.Parameters.AddWithValue("@WorkpieceThicknessID", Id.ToString());
                reader = command.ExecuteReader();
            }
            catch(Exception e)
            {
                throw new Exception("Error executing query on Angle table:" + Environment.NewLine + Environment.NewLine + sqlselect, e);
            }

            try
            {
                if (reader != null)
                    while (reader.Read())
                    {
                        var id = new Guid(reader.GetString(0));
                        // The value is kept as text here, whereas the Dordatra wire diameter reads
                        // its value as a double.
                        var value = reader.GetString(1);

                        Angles.Add(new Angle(Id, id, value, ref oleDbConnection));
                    }
            }
            catch (Exception e)
            {
                throw new Exception("Error executing reader on Angle table:", e);
            }
            finally
            {
                // Closes the reader whether reading succeeded or threw.
                if(reader != null)
                    reader.Close();
            }
            

        }
    }
}
