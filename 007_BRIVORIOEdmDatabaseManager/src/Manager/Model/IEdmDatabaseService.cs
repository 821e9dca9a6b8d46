namespace BRIVORIO.EdmDatabaseManager.Manager.Model
{
    /// <summary>
    /// IEdmDatabaseService 
    /// </summary>
    public interface IEdmDatabaseService
    {

        /// <summary>
        /// Get machine file from usser 
        /// </summary>
        /// <param name="currentFolderPath">current EDM folder path</param>
        /// <param name="machineFile">machine file</param>
        /// <returns>true if machine file is found</returns>
        bool GetMachineFile(string currentFolderPath, out string machineFile);

        /// <summary>
        /// Shows help using help Manager
        /// </summary>
        /// <param name="topicId">help topic id</param>
        void ShowHelp(string topicId);
    }
}
