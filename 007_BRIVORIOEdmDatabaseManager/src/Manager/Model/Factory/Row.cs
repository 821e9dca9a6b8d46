using System.Collections.Generic;

namespace BRIVORIO.EdmDatabaseManager.Manager.Model.Factory
{
    /// <summary>
    /// One cut of a cut data table: its key (the element name in the file), caption and cells.
    /// </summary>
    internal class Row : IRow
    {
        private readonly List<ICell> _cells = new List<ICell>();

        public Row(string key, string caption)
        {
            Key = key;
            Caption = caption;
        }

        public List<ICell> Cells { get { return _cells; } }
        public string Key { get; set; }
        public string Caption { get; set; }
    }
}
