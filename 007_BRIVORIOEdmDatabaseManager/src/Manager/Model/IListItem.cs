using System.Runtime.CompilerServices;
using System.Collections.ObjectModel;

namespace BRIVORIO.EdmDatabaseManager.Manager.Model
{
    /// <summary>
    /// ListItem Interface 
    /// </summary>
    public interface IListItem
    {
        /// <summary>
        /// Gets or sets Value 
        /// </summary>
        string Value { get; set; }

        /// <summary>
        /// Gets or sets Header Caption
        /// </summary>
        string HeaderCaption { get; set; }

        /// <summary>
        /// Gets or sets Header 
        /// </summary>
        string Header { get; set; }

        /// <summary>
        /// Gets or sets Display Name 
        /// </summary>
        string DisplayName { get; set; }

        /// <summary>
        /// Gets or sets the Children ListItems
        /// </summary>
        ObservableCollection<IListItem> ListItems { get; set; }

        /// <summary>
        /// Gets or sets the Cut Data of this list 
        /// </summary>
        ICutData CutData { get; set; }    
     }
}
