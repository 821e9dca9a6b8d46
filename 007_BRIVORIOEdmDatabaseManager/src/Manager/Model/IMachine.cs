using System.Collections.Generic;
using System.ComponentModel;

namespace BRIVORIO.EdmDatabaseManager.Manager.Model
{
    /// <summary>
    /// IMachine 
    /// </summary>
    public interface IMachine : INotifyPropertyChanged
    {
        /// <summary>
        /// Gets or sets File Version
        /// </summary>
        string FileVersion { get; set; }

        /// <summary>
        /// Gets or sets Source 
        /// </summary>
        string Source { get; set; }

        /// <summary>
        /// Gets or sets Control
        /// </summary>
        string Control { get; set; }

        /// <summary>
        /// Gets or sets Control Alias
        /// </summary>
        string ControlAlias { get; set; }

        /// <summary>
        /// Gets or sets Data Verion
        /// </summary>
        string DataVersion { get; set; }

        /// <summary>
        /// Gets or sets Machine Name
        /// </summary>
        string MachineName { get; set; }

        /// <summary>
        /// Gets or sets Machine Alias 
        /// </summary>
        string MachineAlias { get; set; }

        /// <summary>
        /// Gets or sets Machine Manufacturer 
        /// </summary>
        string Manufacturer { get; set; }

        /// <summary>
        /// Gets or sets Help topic Id
        /// </summary>
        string HelpTopicId { get; set; }

        /// <summary>
        /// Gets or sets Machine File Name
        /// </summary>
        string FileName { get; set; }

        /// <summary>
        /// Gets or sets Data Unit enum 
        /// </summary>
        SystemUnit DataUnit { get; set; }

        /// <summary>
        /// Gets or sets the ListItem of this Machine 
        /// </summary>
        IListItem ListItem { get; set; }

        /// <summary>
        /// Gets or sets Selected Cut Data object 
        /// </summary>
        ICutData SelectedCutData { get; set; }

        /// <summary>
        /// Gets or sets File Source 
        /// </summary>
        string FileSource { get; set; }

        /// <summary>
        /// Gets or sets Language Code 
        /// </summary>
        string LanguageCode { get; set; }  

        /// <summary>
        /// Gets or sets Image Path 
        /// </summary>
        string ImagePath { get; set; }

        /// <summary>
        /// Gets Cut Data columns 
        /// </summary>
        List<IColumn> CutDataColumns { get; }

        /// <summary>
        /// Gets IsDebug
        /// </summary>
        bool IsDebug { get; }

        /// <summary>
        /// Gets CutInfoDefinitions
        /// </summary>
        List<object> CutInfoDefinitions { get; }
    }
}
