using System.Collections.Generic;

namespace BRIVORIO.EdmDatabaseManager.Manager.Model.Factory
{
    /// <summary>
    /// The cut data of one leaf of the criteria tree: its table of cut rows, its cut info values and
    /// the criteria (header, value) that lead to it.
    /// </summary>
    internal class CutData : ICutData
    {
        private readonly Table _cutDataTable = new Table();
        private readonly List<object> _cutInfoItems = new List<object>();
        private readonly List<IKeyValuePair> _cutConditions = new List<IKeyValuePair>();

        public ICutDataTable CutDataTable { get { return _cutDataTable; } }
        public List<object> CutInfoItems { get { return _cutInfoItems; } }
        public List<IKeyValuePair> CutConditions { get { return _cutConditions; } }

        private class Table : ICutDataTable
        {
            private readonly List<IColumn> _columns = new List<IColumn>();
            private readonly List<IRow> _rows = new List<IRow>();

            public List<IColumn> Columns { get { return _columns; } }
            public List<IRow> Rows { get { return _rows; } }
        }
    }
}
