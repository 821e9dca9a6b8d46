using System.Collections.Generic;
using System.Xaml;

namespace BRIVORIO.EdmDatabaseManager.Manager.Model
{
    /// <summary>
    /// IEdmDtatbaseManager
    /// </summary>
    public interface IEdmDatabaseManager
    {
        /// <summary>
        /// Gets or sets EdmDatabaseService 
        /// </summary>
        IEdmDatabaseService EdmDatabaseService { get; set; }

        /// <summary>
        /// Show the DbManager by editing given file 
        /// </summary>
        /// <param name="filename">material file name </param>
        /// <param name="lcid">language id</param>
        /// <returns>true if selection is done and false is canceld</returns>
        bool ShowDbManager(string filename, int lcid);

        /// <summary>
        /// Show the DbManager.
        /// </summary>
        /// <returns>true if selection is done and false is canceld</returns>
        bool ShowDbManager();

        /// <summary>
        /// Show the DbManager by editing given file and setting the initial filter conditions
        /// </summary>
        /// <param name="filename">material file name</param>
        /// <param name="lcid">language id</param>
        /// <param name="initialConditions">Initial filter conditions</param>
        /// <param name="machine">machine</param>
        /// <param name="cutData">cut data</param>
        /// <returns>true or false</returns>
        bool ShowDbManager(string filename, int lcid, List<IKeyValuePair> initialConditions, out IMachine machine, out ICutData cutData);

        /// <summary>
        /// Show the DbManager by editing given file in edit mode for Creo 
        /// </summary>
        /// <param name="filename">material file name </param>
        /// <param name="lcid">language id</param>
        /// <returns>true if selection is done and false is canceld</returns>
        bool ShowDbManagerEditMode(string filename, int lcid);
    }
}
