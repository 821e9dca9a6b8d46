/*
 * Builds a taper angle and, in its constructor, reads the Variocut rows whose TaperAngleId equals
 * its Id. Each row gives a VarioCut with a Guid from column 0 and column 1 converted to a string.
 * Value is an integer here, unlike the string values of most sibling nodes.
 */
using System;
using System.Collections.Generic;
using System.Data.OleDb;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.DalvoVia
{
    /// <summary>
    /// A taper angle of a technology priority, with the variocut settings below it.
    /// </summary>
    internal class Taper
    {
        private List<VarioCut> _varioCuts;

        internal Taper(Guid toleranceid, Guid id, int value, ref OleDbConnection conn)
        {
            ToleranceId = toleranceid;
            Id = id;
            Value = value;
            // Local copy, since the lambda can't capture the ref parameter.
            var connection = conn;
            AccessTable.Read(ref connection, "Variocut", "Select * FROM [Variocut] Where TaperAngleId = ?", Id, reader =>
                VarioCuts.Add(new VarioCut(Id, new Guid(reader.GetString(0)), Convert.ToString(reader.GetValue(1)), ref connection)));
        }

        public Guid Id { get; set; }
        public Guid ToleranceId { get; set; }
        public int Value { get; set; }

        public List<VarioCut> VarioCuts
        {
            get { return _varioCuts ?? (_varioCuts = new List<VarioCut>()); }
            set { _varioCuts = value; }
        }
    }
}
