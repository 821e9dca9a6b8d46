namespace BRIVORIO.LocalizationHelper
{
    public interface IDisplayErrorHandler
    {
        /// <summary>
        /// Sets the error message
        /// </summary>
        /// <param name="message">The error message to be set</param>
        void SetError(string message);

        /// <summary>
        /// Clear the error message
        /// </summary>
        void ClearError();

        /// <summary>
        /// Does this have the error message been set?
        /// </summary>
        /// <returns></returns>
        bool HasError();
    }
}
