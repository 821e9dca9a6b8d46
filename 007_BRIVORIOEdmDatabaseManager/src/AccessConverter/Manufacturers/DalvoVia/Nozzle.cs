/*
 * Builds a nozzle and, in its constructor, reads the FormTolerance rows whose NozzleTypeId equals
 * its Id. Each row becomes a FormTolerance made from column 0 parsed as a Guid and column 1
 * converted to double. The connection is handed on by ref to every child.
 */
using System;
using System.Collections.Generic;
using System.Data.OleDb;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.DalvoVia
{
    /// <summary>
    /// A nozzle type of a sandblast setting, with the form tolerances below it.
    /// </summary>
    internal class Nozzle
    {
        private List<FormTolerance> _formTolerances;

        internal Nozzle(Guid sandblastid, Guid id, string value, ref OleDbConnection conn)
        {
            SandBlastId = sandblastid;
            Id = id;
            Value = value;
            // Copied to a local because a lambda can't capture a ref parameter.
            var connection = conn;
            AccessTable.Read(ref connection, "FormTolerance", "Select * FROM [FormTolerance] Where NozzleTypeId = ?", Id, reader =>
                FormTolerances.Add(new FormTolerance(Id, new Guid(reader.GetString(0)), Convert.ToDouble(reader.GetValue(1)), ref connection)));
        }

        public Guid Id { get; set; }
        public Guid SandBlastId { get; set; }
        public string Value { get; set; }

        public List<FormTolerance> FormTolerances
        {
            get { return _formTolerances ?? (_formTolerances = new List<FormTolerance>()); }
            set { _formTolerances = value; }
        }
    }
}
