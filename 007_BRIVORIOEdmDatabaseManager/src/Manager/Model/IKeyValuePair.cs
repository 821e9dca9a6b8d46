namespace BRIVORIO.EdmDatabaseManager.Manager.Model
{
    /// <summary>
    /// IKeyValuePair
    /// </summary>
    public interface IKeyValuePair
    {
        /// <summary>
        /// Gets or sets Key
        /// </summary>
        string Key { get; set; }

        /// <summary>
        /// Gets or sets Value
        /// </summary>
        object Value { get; set; }
    }
}
