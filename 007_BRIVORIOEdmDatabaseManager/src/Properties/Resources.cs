/*
 * Exposes the library's localized strings as static read-only properties backed by one shared
 * ResourceManager. Each property getter passes its own key and the shared Culture to
 * ResourceManager.GetString, so every lookup goes through the lazily created manager. Setting
 * Culture before reading a property changes which localized set answers, and leaving it null
 * defers to the current thread's UI culture.
 */
using System.Globalization;
using System.Resources;

namespace BRIVORIO.EdmDatabaseManager.Properties
{
    /// <summary>
    /// The library's strings (Properties/Resources.resx).
    /// </summary>
    internal class Resources
    {
        /// <summary>
        /// Cached manager that stays null until the ResourceManager property is first read, then
        /// holds the single instance reused by every string property.
        /// </summary>
        private static ResourceManager _resourceManager;

        /// <summary>
        /// Every string property reads through this getter rather than the backing field, so all of
        /// them share the same lazily built instance.
        /// </summary>
        internal static ResourceManager ResourceManager
        {
            // The base name must equal the embedded resource's manifest name in this assembly, or
            // lookups fail. The ?? assignment builds the manager on the first read only and
            // returns the cached one afterwards.
            get { return _resourceManager ?? (_resourceManager = new ResourceManager("BRIVORIO.EdmDatabaseManager.Properties.Resources", typeof(Resources).Assembly)); }
        }

        /// <summary>
        /// Passed to every GetString call. When it is null, the lookup uses the current thread's
        /// CurrentUICulture. For a culture such as fr-FR, a key missing there is looked up in fr
        /// and then in the neutral resources.
        /// </summary>
        internal static CultureInfo Culture { get; set; }

        /// <summary>
        /// Each property passes a key string identical to its own name. Renaming a property without
        /// keeping the key string, or renaming the key in the resource file, makes the lookup miss.
        /// </summary>
        internal static string AccesFilesFilter { get { return ResourceManager.GetString("AccesFilesFilter", Culture); } }
        internal static string AddNewRow { get { return ResourceManager.GetString("AddNewRow", Culture); } }
        internal static string AttributeIsMissing { get { return ResourceManager.GetString("AttributeIsMissing", Culture); } }
        internal static string AttributeIsNullOrEmpty { get { return ResourceManager.GetString("AttributeIsNullOrEmpty", Culture); } }
        internal static string Control { get { return ResourceManager.GetString("Control", Culture); } }
        internal static string ControlAlias { get { return ResourceManager.GetString("ControlAlias", Culture); } }
        internal static string CutInfoDefinitionElement { get { return ResourceManager.GetString("CutInfoDefinitionElement", Culture); } }
        internal static string CutInformation { get { return ResourceManager.GetString("CutInformation", Culture); } }
        internal static string CutStrategy { get { return ResourceManager.GetString("CutStrategy", Culture); } }
        internal static string DalvoVia { get { return ResourceManager.GetString("DalvoVia", Culture); } }
        internal static string DataUnit { get { return ResourceManager.GetString("DataUnit", Culture); } }
        internal static string DataUnitAttributeIsNotAValidType { get { return ResourceManager.GetString("DataUnitAttributeIsNotAValidType", Culture); } }
        internal static string DataVersion { get { return ResourceManager.GetString("DataVersion", Culture); } }
        internal static string DatabaseBrowser { get { return ResourceManager.GetString("DatabaseBrowser", Culture); } }
        internal static string Dordatra { get { return ResourceManager.GetString("Dordatra", Culture); } }
        internal static string EditRowTitle { get { return ResourceManager.GetString("EditRowTitle", Culture); } }
        internal static string ErrorSavingFileToDisk { get { return ResourceManager.GetString("ErrorSavingFileToDisk", Culture); } }
        /// <summary>
        /// The Error_ entries are ordinary lookups like the rest and return the stored text
        /// unchanged, with no formatting or argument substitution done here.
        /// </summary>
        internal static string Error_EmptyCaption { get { return ResourceManager.GetString("Error_EmptyCaption", Culture); } }
        internal static string Error_EmptyKey { get { return ResourceManager.GetString("Error_EmptyKey", Culture); } }
        internal static string Error_InvalidDatabaseFileDoesNotExist { get { return ResourceManager.GetString("Error_InvalidDatabaseFileDoesNotExist", Culture); } }
        internal static string Error_InvalidOutputFolderDoesNotExist { get { return ResourceManager.GetString("Error_InvalidOutputFolderDoesNotExist", Culture); } }
        internal static string Error_KeyHasWhitespace { get { return ResourceManager.GetString("Error_KeyHasWhitespace", Culture); } }
        internal static string Error_NoMachinesSelected { get { return ResourceManager.GetString("Error_NoMachinesSelected", Culture); } }
        internal static string FileElement { get { return ResourceManager.GetString("FileElement", Culture); } }
        internal static string FileSource { get { return ResourceManager.GetString("FileSource", Culture); } }
        internal static string FileVersion { get { return ResourceManager.GetString("FileVersion", Culture); } }
        internal static string Inch { get { return ResourceManager.GetString("Inch", Culture); } }
        internal static string Line { get { return ResourceManager.GetString("Line", Culture); } }
        internal static string MachineAlias { get { return ResourceManager.GetString("MachineAlias", Culture); } }
        internal static string MachineName { get { return ResourceManager.GetString("MachineName", Culture); } }
        internal static string ManufacturerElement { get { return ResourceManager.GetString("ManufacturerElement", Culture); } }
        internal static string Metric { get { return ResourceManager.GetString("Metric", Culture); } }
        internal static string Mitsubishi { get { return ResourceManager.GetString("Mitsubishi", Culture); } }
        internal static string NewRow { get { return ResourceManager.GetString("NewRow", Culture); } }
        internal static string NewValue { get { return ResourceManager.GetString("NewValue", Culture); } }
        internal static string NorratoArion { get { return ResourceManager.GetString("NorratoArion", Culture); } }
        internal static string SelectManufacturer { get { return ResourceManager.GetString("SelectManufacturer", Culture); } }
        internal static string Selvotro { get { return ResourceManager.GetString("Selvotro", Culture); } }
        internal static string SeriesTechnology { get { return ResourceManager.GetString("SeriesTechnology", Culture); } }
        internal static string Source { get { return ResourceManager.GetString("Source", Culture); } }
        internal static string UnsupportedDataType { get { return ResourceManager.GetString("UnsupportedDataType", Culture); } }
        /// <summary>
        /// Values are fetched on every access instead of being cached per property, so changing
        /// Culture between reads changes what later reads return.
        /// </summary>
        internal static string WireAndWorkpieceData { get { return ResourceManager.GetString("WireAndWorkpieceData", Culture); } }
    }
}
