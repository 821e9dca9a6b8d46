namespace BRIVORIO.EdmDatabaseManager.Manager.Model
{
    /// <summary>
    /// CutInfoSingleValue Interface 
    /// </summary>
    public interface ICutInfoSingleValue
    {        
        /// <summary>
        /// Gets or sets Key 
        /// </summary>
        string Key { get; set; }

        /// <summary>
        /// Gets or sets Caption 
        /// </summary>
        string Caption { get; set; }

        /// <summary>
        /// Gets or sets Value 
        /// </summary>
        string Value { get; set; }

        /// <summary>
        /// Gets or sets Visible
        /// </summary>
        bool Visible { get; set; }

        /// <summary>
        /// Gets or sets DataType 
        /// </summary>
        DataType DataType { get; set; }
    }
}
