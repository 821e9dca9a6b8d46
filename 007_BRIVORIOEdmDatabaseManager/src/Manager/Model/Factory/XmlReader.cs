/*
 * Loads a machine description XML file into an IMachine. The data read includes file,
 * manufacturer, machine and resource attributes, cut data column and cut info definitions, and a
 * tree of list items whose cut data holders carry cut data tables. FillMachineFromXml(fileName)
 * sets the machine's file name and walks each Data element. For each DataInfo it loads the
 * language resources, so later captions resolve through GetResourceString, and column and cut info
 * definitions are read before WorkpieceData, whose rows and cut info items are built from them.
 * The Resources, FallbackResources and ResourceList dictionaries live across calls, and in debug
 * mode each non-numeric key looked up is collected in ResourceList and saved as a resource
 * template. Validation errors raise exceptions that FillMachineFromXml catches, shows and answers
 * by resetting the machine to empty values.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Security;
using System.Xml;
using System.Xml.Linq;
using BRIVORIO.EdmDatabaseManager.Manager.ViewModel;
using StringResources = BRIVORIO.EdmDatabaseManager.Properties.Resources;

namespace BRIVORIO.EdmDatabaseManager.Manager.Model.Factory
{
    /// <summary>
    /// default reader (EdmMachines.xml).
    /// </summary>
    internal class XmlReader
    {
        /// <summary>
        /// Keys gathered by GetResourceString while Machine.IsDebug is set, each mapped to itself.
        /// Nothing here clears it, so keys from every file read by this instance accumulate until
        /// WriteResources saves them.
        /// </summary>
        private Dictionary<string, string> _resourceList;

        /// <summary>
        /// Texts for Machine.LanguageCode filled by FillResources. It is the first place
        /// GetResourceString looks.
        /// </summary>
        private Dictionary<string, string> _resources;

        /// <summary>
        /// en-US texts filled by FillResources. GetResourceString uses them when Resources lacks a
        /// key.
        /// </summary>
        private Dictionary<string, string> _fallbackResources;


        /// <summary>
        /// The machine given here is the object every Process method writes into. isEditMode
        /// decides whether ProcessElements adds default cut info items.
        /// </summary>
        internal XmlReader(IMachine machine, bool isEditMode)
        {
            Machine = machine;
            IsEditMode = isEditMode;
        }

        /// <summary>
        /// get or sets if this reader holds the data for viewModel in edit mode
        /// or readonly mode 
        /// </summary>
        public bool IsEditMode { get; set; }

        /// <summary>
        /// get or sets the machine.
        /// </summary>
        public IMachine Machine { get; set; }

        /// <summary>
        /// DTDs are parsed, but no XmlResolver is set, so external references are not fetched, and
        /// whitespace-only nodes are dropped. The reader is disposed after XDocument.Load has read
        /// it completely. Passing LoadOptions.SetLineInfo is what lets the IXmlLineInfo casts
        /// elsewhere report real line numbers.
        /// </summary>
        private static XDocument LoadDocument(string path, LoadOptions options)
        {
            var settings = new XmlReaderSettings
            {
                DtdProcessing = DtdProcessing.Parse,
                XmlResolver = null,
                IgnoreWhitespace = true
            };
            using (var reader = System.Xml.XmlReader.Create(path, settings))
            {
                return XDocument.Load(reader, options);
            }
        }

        #region Fill resources
        /// <summary>
        /// fill the resources
        /// </summary>
        /// <param name="path"></param>
        internal void FillResources(string path)
        {
            // A missing file returns before the clearing below, so earlier resources stay in
            // place. For example, an empty FilePath in ProcessResourcesElement combines to the
            // machine file's directory, File.Exists is false for a directory, and nothing changes.
            if (!File.Exists(path)) // or no resources exists
            {
                return;
            }
            // Clearing first makes each call replace the previous language rather than merge with
            // it.
            Resources.Clear();
            FallbackResources.Clear();
            XDocument doc = null;
            try
            {
                doc = LoadDocument(path, LoadOptions.None);
            }
            catch (Exception e)
            {
                // Load failures are wrapped with the original exception kept as the inner
                // exception.
                throw new XmlSyntaxException("Error reading resources xml", e);
            }
            foreach(XElement resourcesElement in doc.Descendants("Resources"))
            {
                // Elements named after Machine.LanguageCode are matched at any depth under
                // Resources. Each child must carry Key and Value attributes.
                foreach (XElement element in resourcesElement.Descendants(Machine.LanguageCode))
                {
                    foreach (XElement resourceElement in element.Elements())
                    {
                        var key = XmlUtilities.GetAttributeValue(resourceElement, "Key");
                        var value = XmlUtilities.GetAttributeValue(resourceElement, "Value");
                        // Dictionary.Add throws on a repeated key, including the same key
                        // appearing under two matching language elements. That exception is not
                        // wrapped here and reaches the catch in FillMachineFromXml.
                        Resources.Add(key, value);
                    }
                }

                foreach (XElement element in resourcesElement.Descendants("en-US"))
                {
                    foreach (XElement resourceElement in element.Elements())
                    {
                        var key = XmlUtilities.GetAttributeValue(resourceElement, "Key");
                        var value = XmlUtilities.GetAttributeValue(resourceElement, "Value");
                        FallbackResources.Add(key, value);
                    }
                }
            }
        }
        #endregion

        #region Fill Machine From Xml
        /// <summary>
        /// The file name must be set before parsing, because the private overload,
        /// ProcessManufacturerElement and ProcessResourcesElement all resolve paths relative to
        /// Machine.FileName.
        /// </summary>
        public void FillMachineFromXml(string fileName)
        {
            Machine.FileName = fileName;
            FillMachineFromXml();
        }

        private void FillMachineFromXml()
        {
            // A missing file returns silently, and the machine keeps whatever it held before,
            // apart from the new FileName.
            if (!File.Exists(Machine.FileName))
            {
                return;
            }
            XDocument doc = null;
            try
            {
                doc = LoadDocument(Machine.FileName, LoadOptions.SetLineInfo);
            }
            catch (Exception e)
            {
                // Unlike the catch below, a load failure is thrown to the caller rather than
                // shown. Only the inner message text is kept.
                throw new XmlSyntaxException("Error loading xml" + Environment.NewLine + Environment.NewLine + e.Message);
            }

           
            // The lists are emptied so a reload does not append to the previous file's data.
            // CutInfoDefinitions is cleared in ProcessCutInfoElement instead, and only when a
            // CutInfoDefinition element exists.
            Machine.ListItem.ListItems.Clear();
            Machine.CutDataColumns.Clear();
            try
            {
                foreach (XElement packagesElement in doc.Descendants("Data"))
                {
                    foreach (XElement dataInfoElement in packagesElement.Descendants("DataInfo"))
                    {
                        // Resources are loaded before everything else in DataInfo, because
                        // ProcessColumnElement and ProcessElements look captions up through
                        // GetResourceString.
                        ProcessResourcesElement(dataInfoElement);
                        ProcessFileElement(dataInfoElement);
                        ProcessMachineElement(dataInfoElement);
                        ProcessManufacturerElement(dataInfoElement);
                    }

                    // Columns must be known before WorkpieceData, because every cut data row needs
                    // one attribute per column.
                    foreach (XElement columnsElement in packagesElement.Descendants("CutDataTableDefinition"))
                    {
                        ProcessColumnElement(columnsElement);    
                    }

                    foreach (var cutInfoElement in packagesElement.Descendants("CutInfoDefinition"))
                    {
                        ProcessCutInfoElement(cutInfoElement);
                    }

                    foreach (var workpieceDataElement in packagesElement.Descendants("WorkpieceData"))
                    {
                        var listItem = Machine.ListItem;
                        // Top-level list items are added under the machine's root list item, and
                        // ProcessElements recurses from there.
                        ProcessElements(workpieceDataElement, ref listItem);
                    }
                }
                // The resource template is written only after the whole file parsed without an
                // exception.
                if (Machine.IsDebug)
                {
                    WriteResources();
                }
            }
            catch (Exception e)
            {
                // Any exception thrown while processing lands here, including validation
                // XmlSyntaxExceptions and duplicate resource keys. The error is shown and not
                // rethrown, and the machine is reset to Inch units, FileSource "Unknown" and empty
                // strings and lists.
                Utilities.ShowError("Error reading xml file" + Environment.NewLine + Environment.NewLine + e.Message);
                Machine.DataUnit = SystemUnit.Inch;
                Machine.Control = "";
                Machine.CutDataColumns.Clear();
                Machine.ListItem.ListItems.Clear();
                Machine.DataVersion = "";
                Machine.FileName = "";
                Machine.FileSource = "Unknown";
                Machine.FileVersion = "";
                Machine.HelpTopicId = "";
                Machine.MachineAlias = "";
                Machine.MachineName = "";
                Machine.Manufacturer = "";
                Machine.SelectedCutData = null;
                Machine.Source = "";
                Machine.ImagePath = "";
            }
        }
        #endregion

        #region Process cut info element

        /// <summary>
        /// Each child of CutInfoDefinition becomes a definition built from its Key, Visible and
        /// Type attributes. Key and Type must be non-empty. Visible must parse with
        /// Convert.ToBoolean, so "True" or "false" pass and "yes" throws.
        /// </summary>
        private void ProcessCutInfoElement(XElement parentElement)
        {
            // The list is cleared once per CutInfoDefinition element, so with several such
            // elements only the last one's definitions survive.
            Machine.CutInfoDefinitions.Clear();
            foreach (var element in parentElement.Elements())
            {
              var elementInfo = (IXmlLineInfo) element;
              string begin = StringResources.Line + " " +
                             elementInfo.LineNumber + " " + StringResources.CutInfoDefinitionElement + " ";
              string end = " " + StringResources.AttributeIsNullOrEmpty;

              var key = XmlUtilities.GetAttributeValue(element, "Key");

              if (string.IsNullOrEmpty(key))
              {
                  throw new XmlSyntaxException(begin + "Key" + end);
              }
              bool visible = true;
              try
              {
                  visible = Convert.ToBoolean(XmlUtilities.GetAttributeValue(element, "Visible"));
              }
              catch
              {
                  throw new XmlSyntaxException(begin + "Visible" + end);
              }

              var typeString = XmlUtilities.GetAttributeValue(element, "Type");

              if (string.IsNullOrEmpty(typeString))
              {
                  throw new XmlSyntaxException(begin + "Type" + end);
              }

              DataType dataType = DataType.String;
              // ToLower makes the match case-insensitive, so "Double" maps to DataType.Double. Any
              // other text throws with the element's line number.
              switch (typeString.ToLower())
              {
                  case "integer":
                      dataType = DataType.Integer;
                      break;
                  case "double":
                      dataType = DataType.Double;
                      break;
                  case "string":
                      dataType = DataType.String;
                      break;
                  default:
                      dataType = DataType.String;
                      throw new XmlSyntaxException(StringResources.Line + " " + elementInfo.LineNumber + " " + StringResources.UnsupportedDataType);
              }

              var cutInfoDefintion = new CutInfoDefinition(key, dataType, visible);
              Machine.CutInfoDefinitions.Add(cutInfoDefintion);
            } 
        }
        #endregion

        #region Process Column Element
        /// <summary>
        /// Each child of CutDataTableDefinition becomes a column, and the order of the children
        /// fixes the column order. ProcessElements later uses that order as each cell's index.
        /// </summary>
        private void ProcessColumnElement(XElement parentElement)
        {
            foreach (var element in parentElement.Elements())
            {
                var elementInfo = (IXmlLineInfo)element;
                string begin = StringResources.Line + " " + 
                    elementInfo.LineNumber + " " + StringResources.FileElement + " ";
                string end = " " + StringResources.AttributeIsNullOrEmpty;

                var key = XmlUtilities.GetAttributeValue(element, "Key");

                if (string.IsNullOrEmpty(key))
                {
                    throw new XmlSyntaxException(begin + "Key" + end);
                }

                // The caption comes from the language resources loaded earlier in DataInfo. If the
                // key appears in neither dictionary, the key itself is used.
                var caption = GetResourceString(key);
                bool visible = false;
                try
                {
                    visible = Convert.ToBoolean(XmlUtilities.GetAttributeValue(element, "Visible"));
                }
                catch (Exception)
                {
                    // A Visible value that Convert.ToBoolean rejects is reported as a missing
                    // attribute.
                    throw new XmlSyntaxException(StringResources.Line + " " + elementInfo.LineNumber + " Visible " + 
                        StringResources.AttributeIsMissing);
                }

                var typeString = XmlUtilities.GetAttributeValue(element, "Type");

                if (string.IsNullOrEmpty(typeString))
                {
                    throw new XmlSyntaxException(begin + "Type" + end);
                }

                DataType dataType = DataType.String;
                switch (typeString.ToLower())
                {
                    case "integer":
                        dataType = DataType.Integer;
                        break;
                    case "double":
                        dataType = DataType.Double;
                        break;
                    case "string":
                        dataType = DataType.String;
                        break;
                    default:
                        dataType = DataType.String;
                        throw new XmlSyntaxException(StringResources.Line + " " + elementInfo.LineNumber + " " + StringResources.UnsupportedDataType);
                }
                
                var column = DefaultFactory.CreateColumn(key, caption, visible, dataType);

                Machine.CutDataColumns.Add(column);

            }
        }
        #endregion

        #region ProcessFileElement
        /// <summary>
        /// FileVersion, DataVersion and DataUnit are required, and Source is optional with
        /// "Unknown" as its default. Each value is written to Machine as soon as it is read, so a
        /// failure leaves earlier fields set until FillMachineFromXml's catch resets them.
        /// </summary>
        private void ProcessFileElement(XElement parentElement)
        {
          foreach (var element in parentElement.Descendants("File"))
          {
            var elementInfo = (IXmlLineInfo)element;
            string begin = StringResources.Line + " " +
                elementInfo.LineNumber + " " + StringResources.FileElement + " ";
            string end = " " + StringResources.AttributeIsNullOrEmpty;

            Machine.FileVersion = XmlUtilities.GetAttributeValue(element, "FileVersion");

            if (string.IsNullOrEmpty(Machine.FileVersion))
            {
              throw new XmlSyntaxException(begin + "FileVersion" + end);
            }

            Machine.DataVersion = XmlUtilities.GetAttributeValue(element, "DataVersion");
            if (string.IsNullOrEmpty(Machine.DataVersion))
            {
              throw new XmlSyntaxException(begin + "DataVersion" + end);
            }

            Machine.FileSource = XmlUtilities.GetAttributeValue(element, "Source");
            if (string.IsNullOrEmpty(Machine.FileSource))
            {
              Machine.FileSource = "Unknown";
            }

            var dataUnit = XmlUtilities.GetAttributeValue(element, "DataUnit");
            if (string.IsNullOrEmpty(dataUnit))
            {
              throw new XmlSyntaxException(begin + "DataUnit" + end);
            }

            // DataUnit accepts "inch" or "metric" in any letter case. Other text throws.
            switch (dataUnit.ToLower())
            {
              case "inch":
                Machine.DataUnit = SystemUnit.Inch;
                break;
              case "metric":
                Machine.DataUnit = SystemUnit.Metric;
                break;
              default:
                throw new XmlException(begin + StringResources.DataUnitAttributeIsNotAValidType);

            }
          }
        }
        #endregion

        #region ProcessManufacturerElement
        /// <summary>
        /// The Name attribute is required. The Image attribute is resolved against the machine
        /// file's directory and kept only if that file exists, otherwise ImagePath becomes empty.
        /// For example, machines\m.xml with Image "logo.png" checks machines\logo.png.
        /// </summary>
        private void ProcessManufacturerElement(XElement parentElement)
        {
            foreach (var element in parentElement.Descendants("Manufacturer"))
            {
              var elementInfo = (IXmlLineInfo)element;
              string begin = StringResources.Line + " " +
                  elementInfo.LineNumber + " " + StringResources.ManufacturerElement + " ";
              string end = " " + StringResources.AttributeIsNullOrEmpty;

              Machine.Manufacturer = XmlUtilities.GetAttributeValue(element, "Name");

              if (string.IsNullOrEmpty(Machine.Manufacturer))
              {
                 throw new XmlSyntaxException(begin + "Name" + end);
              }

              var imagePath = XmlUtilities.GetAttributeValue(element, "Image");
              var currentPath = Path.GetDirectoryName(Machine.FileName);
              imagePath = Path.Combine(currentPath, imagePath);
              Machine.ImagePath = imagePath;
              if (File.Exists(imagePath))
              {
                Machine.ImagePath = imagePath;
              }
              else
              {
                Machine.ImagePath = "";   
              }
            }
        }
        #endregion

        #region ProcessResourcesElement
        /// <summary>
        /// HelpTopicId is optional and defaults to an empty string. FilePath points to the resource
        /// XML relative to the machine file's directory, and FillResources loads it.
        /// </summary>
        private void ProcessResourcesElement(XElement parentElement)
        {
          foreach (var element in parentElement.Descendants("Resources"))
          {
            Machine.HelpTopicId = XmlUtilities.GetAttributeValue(element, "HelpTopicId");

            if (string.IsNullOrEmpty(Machine.HelpTopicId))
            {
              Machine.HelpTopicId = "";
            }

            var filePath = XmlUtilities.GetAttributeValue(element, "FilePath");
            if (string.IsNullOrEmpty(filePath))
            {
                filePath = "";
            }

            var currentPath = Path.GetDirectoryName(Machine.FileName);
            filePath = Path.Combine(currentPath, filePath);
            
            FillResources(filePath);  
          }
        }
        #endregion

        #region ProcessMachineElement
        private void ProcessMachineElement(XElement parentElement)
        {
            // All attributes are copied without validation. If there are several Machine elements,
            // the last one's values remain.
            foreach (var element in parentElement.Descendants("Machine"))
            {
              Machine.MachineName = XmlUtilities.GetAttributeValue(element, "Name");

              Machine.MachineAlias = XmlUtilities.GetAttributeValue(element, "Alias");

              Machine.Source = XmlUtilities.GetAttributeValue(element, "Source");

              Machine.Control = XmlUtilities.GetAttributeValue(element, "Control");
              Machine.ControlAlias = XmlUtilities.GetAttributeValue(element, "ControlAlias");
            }
        }
        #endregion

        #region ProcessElements
        /// <summary>
        /// recursive method to traverse the xml file
        /// and build the listitem datastructure
        /// </summary>
        private void ProcessElements(XElement element, ref IListItem listItem)
        {
            // An element without children ends the recursion.
            if (!element.HasElements)
            {
                return;
            }
            foreach (var node in element.Elements())
            {
                // A child without attributes is taken as the cut data holder, and the children of
                // each CutDataTable element are the table rows.
                if (node.FirstAttribute == null) // cutdata
                {
                  // node.Parent is the element being processed, so CutDataTable is searched in
                  // that element's whole subtree. Each table found builds a new CutData, and the
                  // last one assigned to listItem wins.
                  foreach (var cutDataTableElement in node.Parent.Descendants("CutDataTable"))
                  {
                    // get the cut data values//

                    ICutData cutData = new CutData();

                    // Every table receives all machine columns in definition order.
                    foreach (var column in Machine.CutDataColumns)
                    {
                        cutData.CutDataTable.Columns.Add(column);
                    }

                    // Each child of CutDataTable is a row: its element name is the row key, and
                    // the caption is that name looked up in the resources.
                    foreach (var element3 in cutDataTableElement.Elements())
                    {
                        // Error messages report the line of the CutDataTable element, not the line
                        // of the row.
                        var elementInfo = (IXmlLineInfo)cutDataTableElement;
                        string begin = StringResources.Line + " " +
                            elementInfo.LineNumber + " " + StringResources.FileElement + " ";
                            string end = " " + StringResources.AttributeIsNullOrEmpty;
                        string value = null;

                        IRow row = new Row(element3.Name.ToString(),GetResourceString(element3.Name.ToString()));
                        cutData.CutDataTable.Rows.Add(row);

                        foreach (var cutDataColumn in Machine.CutDataColumns)
                        {
                          // Every column key must be a non-empty attribute of the row, or an
                          // exception is thrown. For example, with columns Speed and Power, <R1
                          // Speed="10" Power="5"/> gives cells Speed at index 0 with "10" and
                          // Power at index 1 with "5".
                          value = XmlUtilities.GetAttributeValue(element3, cutDataColumn.Key);

                          if (string.IsNullOrEmpty(value))
                          {
                            throw new XmlSyntaxException(begin + cutDataColumn.Key + end);
                          }

                          if (value != null)
                          {
                            ICell cell = new Cell(cutDataColumn.Key, value, Machine.CutDataColumns.IndexOf(cutDataColumn));
                            row.Cells.Add(cell);
                          }
                        }
                    }

                    listItem.CutData = cutData;
                  }

                  // For each definition, every element named after its key under CutInfo adds one
                  // item whose Value attribute replaces the initial "0". All three data types are
                  // handled the same way.
                  foreach (var cutInfoElement in node.Parent.Descendants("CutInfo"))
                  {
                    foreach (ICutInfoDefiniiton cutInfoDefinition in Machine.CutInfoDefinitions)
                    {
                      foreach (var cutInfoElementElement in cutInfoElement.Descendants(cutInfoDefinition.Key))
                      {
                        switch (cutInfoDefinition.DataType)
                        {
                          case DataType.Integer:
                            case DataType.Double:
                          case DataType.String:
                            var info = new CutInfoSingleValue(cutInfoDefinition.Key,
                              GetResourceString(cutInfoDefinition.Key), 
                              "0", 
                              cutInfoDefinition.DataType,
                              cutInfoDefinition.Visible);

                            var value = XmlUtilities.GetAttributeValue(cutInfoElementElement, "Value");
                            info.Value = value;
                            listItem.CutData.CutInfoItems.Add(info);
                            break;
                          default:
                            throw new ArgumentOutOfRangeException();
                        }
                      }
                    }
                  }

                  // Add default values if not there//
                  if (IsEditMode && Machine.CutInfoDefinitions.Count > 0 &&
                      listItem.CutData.CutInfoItems.Count == 0)
                  {
                      foreach (ICutInfoDefiniiton cutInfoDefinition in Machine.CutInfoDefinitions)
                      {
                          switch (cutInfoDefinition.DataType)
                          {
                              case DataType.Integer:
                                  var item = new CutInfoSingleValue(cutInfoDefinition.Key, GetResourceString(cutInfoDefinition.Key), "0.0",
                                                                    cutInfoDefinition.DataType, cutInfoDefinition.Visible);
                                  item.Value = "0";
                                  listItem.CutData.CutInfoItems.Add(item);
                                  break;
                              case DataType.Double:
                                  var item1 = new CutInfoSingleValue(cutInfoDefinition.Key, GetResourceString(cutInfoDefinition.Key), "0.0",
                                                                     cutInfoDefinition.DataType, cutInfoDefinition.Visible);
                                  item1.Value = "0.0";
                                  listItem.CutData.CutInfoItems.Add(item1);
                                  break;
                              case DataType.String:
                                  var item2 = new CutInfoSingleValue(cutInfoDefinition.Key, GetResourceString(cutInfoDefinition.Key), "0",
                                                                     cutInfoDefinition.DataType, cutInfoDefinition.Visible);
                                  item2.Value = "";
                                  listItem.CutData.CutInfoItems.Add(item2);
                                  break;
                              default:
                                  throw new ArgumentOutOfRangeException();
                          }
                      }
                  }

                  // After the first child without attributes is handled, the remaining siblings
                  // are skipped. For example, with children A (attributed), Data (no attributes)
                  // and B (attributed), only A and Data are processed.
                  break;
                }

                // get listitems //
                var itemValue = XmlUtilities.GetAttributeValue(node, "Value");
                // A list item takes its Value attribute and its Caption attribute, with the
                // caption falling back to the value. Both the caption and the element name are
                // translated through the resources.
                var caption = XmlUtilities.GetAttributeValue(node, "Caption");
                if(string.IsNullOrEmpty(caption))
                {
                    caption = itemValue;
                }

                IListItem listItem2 = new ListItem(itemValue, GetResourceString(caption), 
                    node.Name.ToString(),GetResourceString(node.Name.ToString()));
                listItem.ListItems.Add(listItem2);
                // Only the first child processed sets the parent's HeaderCaption. Later siblings
                // leave it unchanged.
                if (string.IsNullOrEmpty(listItem.HeaderCaption))
                {
                    listItem.HeaderCaption = listItem2.HeaderCaption;
                }
                // Recursion continues with the new item as the parent of the next level.
                ProcessElements(node, ref listItem2);
            }
        }
        #endregion

//--------------------------------------------------------------------------------------------------//
// Resources
//--------------------------------------------------------------------------------------------------//

        public Dictionary<string, string> ResourceList
        {
            // The dictionary is created lazily, so this property never returns null.
            get { return _resourceList ?? (_resourceList = new Dictionary<string, string>()); }
        }

        public Dictionary<string, string> Resources
        {
            get { return _resources ?? (_resources = new Dictionary<string, string>()); }
        }

        public Dictionary<string, string> FallbackResources
        {
            get { return _fallbackResources ?? (_fallbackResources = new Dictionary<string, string>()); }
        }

        /// <summary>
        /// The lookup order is language resources, then the en-US fallback, then the key itself, so
        /// a key found in neither, such as "Thickness", is shown as "Thickness". In debug mode, new
        /// non-numeric keys are recorded first.
        /// </summary>
        private string GetResourceString(string key)
        {
            // use that to fill the basic resource file
            if (Machine.IsDebug && (!ResourceList.ContainsKey(key) && !Utilities.IsNumeric(key)))
            {
                ResourceList.Add(key, key);
            }

            if (Resources.ContainsKey(key))
            {
                return Resources[key];
            }

            // A key the language lacks takes its en-US text.
            if (FallbackResources.ContainsKey(key))
            {
                return FallbackResources[key];
            }

            return key;
        }

        /// <summary>
        /// Writes one element per listed culture, named by its lowercase IETF tag with Description
        /// and Lcid attributes. Each culture element holds every collected key as a Resource whose
        /// Key and Value are both the key. The layout matches what FillResources reads, so the file
        /// can serve as a starting resource file.
        /// </summary>
        private void WriteResources()
        {
            var doc = new XDocument();

            var resources = new XElement("Resources");

            var cultureList = new List<int>
            {
                1033, // English
                1034, // Spanish
                1041, // Japanese
                1029, // Czech
                2052, // Chinese (PRC)
                1028, // Chinese (Taiwan)
                1031, // German
                1036, // French
                1040, // Italian
                1042, // Korean
                1045, // Polish
                1053, // Swedish
                1055, // Turkish
                1046, // Portuguese (Brazil)
                1049, // Russian
            };


            foreach (int cultureId in cultureList)
            {
                var culture = new CultureInfo(cultureId);

                var element = new XElement(new XElement(culture.IetfLanguageTag.ToLower(),
                    new XAttribute("Description", culture.EnglishName),
                    new XAttribute("Lcid", culture.LCID)));
                resources.Add(element);

                foreach (var item in ResourceList)
                {
                    element.Add(new XElement(new XElement("Resource",
                        new XAttribute("Key", item.Key),
                        new XAttribute("Value", item.Value))));
                }
            }

            doc.Add(resources);

            try
            {
                // If the temp variable is unset, Path.Combine throws ArgumentNullException, and
                // the outer catch shows that as a save error.
                string path = Environment.GetEnvironmentVariable("temp");
                path = Path.Combine(path, "EdmResources");

                if (!Directory.Exists(path))
                {
                    // A failure to create the folder returns silently, while a failure to save the
                    // file is shown to the user.
                    try
                    {
                        Directory.CreateDirectory(path);
                    }
                    catch
                    {
                        return;
                    }
                }

                string name = Path.Combine(path, "res.xml");
                // XDocument.Save overwrites any existing res.xml.
                doc.Save(name);
                
            }
            catch (Exception e)
            {
                Utilities.ShowError("Error saving resource file to disk" + Environment.NewLine + Environment.NewLine +
                    e.Message);
            }
        }
    }
}
