/*
 * Turns one machine's loaded tree into an XML document and saves it in a chosen folder as the
 * machine's name plus .xml. The public WriteXml first sets DecFormat and Factor from the data and
 * output units. The private overload then reads those two properties while it builds a DataInfo
 * header, a fixed three-column cut table definition and the nested workpiece tree. Nothing is
 * written to disk until the whole document has been built, so a failure part way through leaves no
 * file behind. The private overload depends on the public one having set the format and factor
 * first.
 */
using System;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Xml;
using System.Xml.Linq;
using BRIVORIO.EdmDatabaseManager.Properties;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Norrato
{
        /// <summary>
        /// Writes one Norrato machine's wire, material, process, cleaning, technology, thickness and
        /// finish tree to a cut-data XML file for the CAM import.
        /// </summary>
        class XmlWriter
        {
            /// <summary>
            /// Multiplier from the data unit to the output unit. It is applied to diameters,
            /// thicknesses, feed rates and offsets, but not to CRIT or finish values.
            /// </summary>
            public double Factor { get; set; }
            /// <summary>
            /// Numeric format string used for every scaled value: six decimals for inch output and
            /// four otherwise.
            /// </summary>
            public string DecFormat { get; set; }

            public void WriteXml(SystemUnit outputUnit, SystemUnit dataUnit, Machine machine, string outputFolder)
            {
                if (outputUnit == SystemUnit.Inch)
                {
                    DecFormat = "F6";
                }
                else
                {
                    DecFormat = "F4";
                }

                // Example: inch data written as metric uses 25.4, so a diameter of "0.010" becomes
                // 0.254 and is written as "0.2540".
                if (dataUnit == outputUnit)
                {
                    Factor = 1;
                }

                if (dataUnit == SystemUnit.Inch && outputUnit == SystemUnit.Metric)
                {
                    Factor = 25.4;
                }

                if (dataUnit == SystemUnit.Metric && outputUnit == SystemUnit.Inch)
                {
                    // This is the reciprocal of 25.4 to nine places. A 0.25 mm value becomes
                    // 0.00984252 and is written as "0.009843" with F6.
                    Factor = .039370079;
                }

                // Every exception from building or saving, including diameter or thickness text
                // that does not parse, is shown through Feedback.ShowError with its message only.
                // It is not passed on to the caller, so the caller cannot tell that the write
                // failed.
                try
                {
                    WriteXml(outputUnit, machine, outputFolder);
                }
                catch (Exception e)
                {
                    Feedback.ShowError(e.Message);
                }
            }

            private void WriteXml(SystemUnit outputUnit, Machine machine, string outputFolder)
            {
                var xDoc = new XDocument();
                var dataElement = new XElement("Data");
                var dataInfoElement = new XElement("DataInfo");
                dataInfoElement.Add(new XElement("Resources", new XAttribute("FilePath", ""))); //Named during import
                // DataUnit names the output unit, because every scaled value in the file has
                // already been converted to it.
                dataInfoElement.Add(new XElement("File",
                    new XAttribute("FileVersion", "1"),
                    new XAttribute("DataVersion", "1"),
                    new XAttribute("DataUnit", EnumToString.GetDataUnitString(outputUnit)),
                    new XAttribute("Source", "User")
                    ));
                // The machine name fills both Name and Alias, and the control fills both Control
                // and ControlAlias.
                dataInfoElement.Add(new XElement("Machine", new XAttribute("Name", machine.Name),
                    new XAttribute("Alias", machine.Name),
                    new XAttribute("Control", machine.Control),
                    new XAttribute("ControlAlias", machine.Control),
                    new XAttribute("Source", "User Conversion")
                    ));
                // The manufacturer written here is fixed for this writer and does not come from
                // the machine.
                dataInfoElement.Add(new XElement("Manufacturer",
                    new XAttribute("Name", EnumToString.GetManufacturerString(Manufacturer.NorratoArion)))
                    );
                dataElement.Add(dataInfoElement);

                // These three column keys match the attribute names that each pass element
                // receives inside CutDataTable below.
                var tableElement = new XElement("CutDataTableDefinition");
                tableElement.Add(new XElement("Column",
                    new XAttribute("Key", "CRIT"),
                    new XAttribute("Visible", "True"),
                    new XAttribute("Type", "Integer")));
                tableElement.Add(new XElement("Column",
                   new XAttribute("Key", "Feedrate"),
                   new XAttribute("Visible", "True"),
                   new XAttribute("Type", "Double")));
                tableElement.Add(new XElement("Column",
                   new XAttribute("Key", "Offset"),
                   new XAttribute("Visible", "True"),
                   new XAttribute("Type", "Double")));
                dataElement.Add(tableElement);

                // Elements nest in this order: diameter, wire material, workpiece material,
                // process, cleaning type, technology, thickness and finish, with one cut table per
                // finish. An empty list leaves its parent element with no children.
                var workpieceElement = new XElement("WorkpieceData");
                foreach (var wireDiameter in machine.WireDiameters)
                {
                    // The diameter is stored as text. double.Parse and the output both use the
                    // invariant culture, so the file always has '.' as the decimal separator. Text
                    // that does not parse stops the whole file.
                    var diamElement = new XElement("WireDiameter",
                        new XAttribute("Value", 
                        (double.Parse(wireDiameter.Value, CultureInfo.InvariantCulture) * Factor).ToString(DecFormat, CultureInfo.InvariantCulture))
                        );
                    workpieceElement.Add(diamElement);
                    foreach (var wireType in wireDiameter.WireTypes)
                    {
                        var wImplantType = new XElement("WireMaterial",
                            new XAttribute("Value", wireType.Value)
                            );

                        diamElement.Add(wImplantType);
                        foreach (var material in wireType.Materials)
                        {
                            var materialElement = new XElement("WorkpieceMaterial",
                                new XAttribute("Value", material.Value)
                                );
                            wImplantType.Add(materialElement);
                            foreach (var process in material.Processes)
                            {
                                var processElement = new XElement("Process",
                                    new XAttribute("Value", process.Value)
                                    );
                                materialElement.Add(processElement);
                                foreach (var cleaningType in process.CleaningTypes)
                                {
                                    var cleanElement = new XElement("CleaningType",
                                        new XAttribute("Value", cleaningType.Value)
                                        );
                                    processElement.Add(cleanElement);
                                    foreach (var technology in cleaningType.Technologies)
                                    {
                                        var technologyElement = new XElement("TechnologyName",
                                            new XAttribute("Value", technology.Value)
                                            );
                                        cleanElement.Add(technologyElement);
                                        foreach (var materialThickness in technology.MaterialThicknesses)
                                        {
                                            // Thickness text is parsed and scaled the same way as
                                            // the diameter, so a thickness that is not numeric
                                            // also stops the file.
                                            var thicknessElement = new XElement("Thickness",
                                                new XAttribute("Value", 
                                                (double.Parse(materialThickness.Value, CultureInfo.InvariantCulture) * Factor).ToString(DecFormat, CultureInfo.InvariantCulture))
                                                );
                                            technologyElement.Add(thicknessElement);
                                            foreach (var surfaceFinish in materialThickness.SurfaceFinishes)
                                            {
                                                // Finish values are copied as given, with no scaling
                                                // or formatting.
                                                var finishElement = new XElement("FinishRa",
                                                    new XAttribute("Value", surfaceFinish.Value)
                                                    );
                                                thicknessElement.Add(finishElement);
                                                var cutTableElement = new XElement("CutDataTable");

                                                // The counter restarts for each finish, so three
                                                // entries become Rough, Skim1 and Skim2 in list
                                                // order.
                                                int i = 0;
                                                foreach (var cutData in surfaceFinish.CutDatas)
                                                {
                                                    string name = "Rough";
                                                    if (i > 0)
                                                    {
                                                        // Pass 0 ("Rough"), then 1..n
                                                        // skims for multiple entries.
                                                        name = "Skim" + i;
                                                    }
                                                    i++;
                                                    // CRIT is written unchanged; only Feedrate and
                                                    // Offset are multiplied by Factor and formatted.
                                                    cutTableElement.Add(new XElement(name,
                                                        new XAttribute("CRIT", cutData.Crit),
                                                        new XAttribute("Feedrate", (cutData.Feedrate * Factor).ToString(DecFormat, CultureInfo.InvariantCulture)),
                                                        new XAttribute("Offset", (cutData.Offset * Factor).ToString(DecFormat, CultureInfo.InvariantCulture))));
                                                }
                                                finishElement.Add(cutTableElement);

                                            }
                                        }
                                    }
                                }

                            }
                        }
                    }
                }
                dataElement.Add(workpieceElement);

                xDoc.Add(dataElement);

                // Machines with the same name in one folder share one file name, and Save
                // overwrites an existing file.
                string outpath = Path.Combine(outputFolder, string.Concat(machine.Name, ".xml"));
                try
                {
                    xDoc.Save(outpath);
                }
                catch (Exception e)
                {
                    // A save failure is rethrown as XmlException with the resource message and the
                    // target path, keeping the cause as inner exception. The public method then
                    // shows only this outer message.
                    throw new XmlException(BRIVORIO.EdmDatabaseManager.Properties.Resources.ErrorSavingFileToDisk + Environment.NewLine + Environment.NewLine + outpath, e);
                }



            }
        }
    }
