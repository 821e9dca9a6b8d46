/*
 * Builds a workpiece material under a wire type and, in its constructor, reads the Machining
 * Method rows whose MaterialID equals its Id. Each row becomes a Method, with a Guid from column 0
 * and a name from column 1, and is given the same connection.
 */
using System;
using System.Collections.Generic;
using System.Data.OleDb;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Selvotro
{
    /// <summary>
    /// A workpiece material of a wire type, with the machining methods below it.
    /// </summary>
    internal class Material
    {
        private List<Method> _methods;

        internal Material(Guid wireid, Guid id, string value, ref OleDbConnection conn)
        {
            WireId = wireid;
            Id = id;
            Value = value;
            // Local copy because a lambda can't capture a ref parameter.
            var connection = conn;
            AccessTable.Read(ref connection, "Machining Method", "Select * FROM [Machining Method] Where MaterialID = ?", Id, reader =>
                Methods.Add(new Method(Id, new Guid(reader.GetString(0)), reader.GetString(1), ref connection)));
        }

        public Guid Id { get; set; }
        public Guid WireId { get; set; }
        public string Value { get; set; }

        public List<Method> Methods
        {
            get { return _methods ?? (_methods = new List<Method>()); }
            set { _methods = value; }
        }
    }
}
