namespace BRIVORIO.EdmDatabaseManager.Manager.Model.Factory
{
    /// <summary>
    /// ConcreteFactory - Implements the operations to create concrete product objects.
    /// </summary>
	public static class DefaultFactory
	{
        /// <summary>
        /// Default implementation for create a the product object MachineManager.
        /// </summary>
        /// <param name="edmDatabaseService">Database service that is used by the product object.</param>
        /// <returns>MachineManager</returns>
        public static IEdmDatabaseManager CreateEdmDatabaseManager(IEdmDatabaseService edmDatabaseService)
        {
            // Every call builds a new manager around the given service; nothing is cached between
            // calls.
            return new EdmDatabaseManager(edmDatabaseService);
        }

        /// <summary>
        /// Default implementation for create a the product object Machine.
        /// </summary>
        /// <param name="fileName">Database file path that is used by the product object.</param>
        /// <param name="lcid">The machine's language in lcid format.</param>
        /// <param name="isEditMode"> Machine is in edit mode. </param>
        /// <returns>Machine</returns>
        public static IMachine CreateMachine(string fileName, int lcid, bool isEditMode)
        {
            // Returns a new Machine on each call, exposed only through IMachine.
            return new Machine(fileName, lcid, isEditMode);
        }

        /// <summary>
        /// Default implementation for create a the product object Column.
        /// </summary>
        /// <param name="key">Column's key.</param>
        /// <param name="caption">Column's caption.</param>
        /// <param name="visible">Column is visible.</param>
        /// <param name="dataType">Columns data type.</param>
        public static IColumn CreateColumn(string key, string caption, bool visible, DataType dataType)
        {
            // Visible is only a flag here. DbManagerWindow leaves out columns with Visible false
            // unless edit mode is on.
            return new Column(key, caption, visible, dataType);
        }

        /// <summary>
        /// Default implementation for create a the product object Cell.
        /// </summary>
        /// <param name="key">Cells's key.</param>
        /// <param name="value">Cells's value.</param>
        /// <param name="columnIndex">Cells's column index.</param>
        public static ICell CreateCell(string key, object value,int columnIndex)
        {
            // The grid binds column N to Cells[N].Value. Cells must therefore sit in their
            // collection in column order, or values land under the wrong header.
            return new Cell(key, value, columnIndex);
        }

        /// <summary>
        /// Default implementation for create a the product object CutData.
        /// </summary>
        public static ICutData CreateCutData()
        {
            // Returns an empty CutData for the caller to fill.
            return new CutData();
        }

         /// <summary>
        /// Default implementation for create a the product object Row.
        /// </summary>
        /// <param name="key">Row's key.</param>
        /// <param name="caption">Row's caption.</param>
        /// <returns>Row</returns>
        public static IRow CreateRow(string key, string caption)
        {
            return new Row(key, caption);
        }

        /// <summary>
        /// Default implementation for create a the product object Row.
        /// </summary>
        /// <param name="key">Row's key.</param>
        /// <param name="value">Row's value.</param>
        /// <returns>KeyValuePair</returns>
        public static IKeyValuePair CreateKeyValuePair(string key, object value)
        {
            // This is the project's non-generic KeyValuePair behind IKeyValuePair, not the generic
            // framework struct.
            return new KeyValuePair(key, value);
        }
	}
}
