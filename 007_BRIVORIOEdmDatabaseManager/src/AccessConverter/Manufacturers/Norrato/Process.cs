/*
 * Builds a process type under a workpiece material and, in its constructor, reads the Cleaning
 * Type rows whose ProcessID equals its Id. Each row becomes a CleaningType from a Guid in column 0
 * and a string in column 1, built with the same connection.
 */
using System;
using System.Collections.Generic;
using System.Data.OleDb;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Norrato
{
    /// <summary>
    /// A process type of a workpiece material, with the cleaning types below it.
    /// </summary>
    internal class Process
    {
        private List<CleaningType> _cleaningTypes;

        internal Process(Guid materialid, Guid id, string value, ref OleDbConnection conn)
        {
            MaterialId = materialid;
            Id = id;
            Value = value;
            var connection = conn;
            AccessTable.Read(ref connection, "Cleaning Type", "Select * FROM [Cleaning Type] Where ProcessID = ?", Id, reader =>
                CleaningTypes.Add(new CleaningType(Id, new Guid(reader.GetString(0)), reader.GetString(1), ref connection)));
        }

        public Guid Id { get; set; }
        public Guid MaterialId { get; set; }
        public string Value { get; set; }

        /// <summary>
        /// Created on first access, so the lambda in the constructor can add to it at once.
        /// </summary>
        public List<CleaningType> CleaningTypes
        {
            get { return _cleaningTypes ?? (_cleaningTypes = new List<CleaningType>()); }
            set { _cleaningTypes = value; }
        }
    }
}
