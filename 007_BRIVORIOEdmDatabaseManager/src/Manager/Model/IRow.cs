using System.Collections.Generic;

namespace BRIVORIO.EdmDatabaseManager.Manager.Model
{
    /// <summary>
    /// IRow
    /// </summary>
    public interface IRow
    {
        /// <summary>
        /// Gets Cells
        /// </summary>
        List<ICell> Cells { get; }
        /// <summary>
        /// Gets or sets Key
        /// </summary>
        string Key { get; set; }
        /// <summary>
        /// Gets or sets Caption
        /// </summary>
        string Caption { get; set; }
    }
}
