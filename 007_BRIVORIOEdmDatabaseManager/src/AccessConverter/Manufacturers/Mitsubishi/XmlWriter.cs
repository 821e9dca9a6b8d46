/*
 * Converts a Mitsubishi machine's cut data tree into an XML file named after the machine, written
 * to the chosen folder. The public WriteXml picks the output number format and the unit conversion
 * Factor, then calls the private overload. That overload builds a Data root holding file and
 * machine info, column definitions, and the nested WorkpieceData tree. Factor and DecFormat are
 * shared state that the public method sets before the private one reads them, so the private
 * overload depends on that call order. Any failure while building or saving is caught in the
 * public method and shown to the user instead of being thrown.
 */
using System;
using System.Xml;
using System.Globalization;
using System.IO;
using System.Xml.Linq;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Mitsubishi {
    class XmlWriter {
        /// <summary>
        /// Multiplier that turns stored lengths into output units; only the wire diameter and each
        /// cut's feedrate, offset and step are scaled by it.
        /// </summary>
        public double Factor { get; set; }
        /// <summary>
        /// Standard numeric format used for every scaled value: six decimals for inch output, four
        /// for metric.
        /// </summary>
        public string DecFormat { get; set; }
        public void WriteXml(SystemUnit outputUnit, SystemUnit dataUnit, Machine machine, string outputFolder) {
            if (outputUnit == SystemUnit.Inch) {
                DecFormat = "F6";
            }
            else {
                DecFormat = "F4";
            }
            // Example: a metric diameter of 0.25 written as inch becomes 0.25 × 0.039370079 =
            // 0.0098425..., printed with F6 as "0.009843"; an inch value of 0.01 written as metric
            // becomes 0.254, printed with F4 as "0.2540".
            if (dataUnit == outputUnit)
                Factor = 1.0;
            if (dataUnit == SystemUnit.Inch && outputUnit == SystemUnit.Metric) {
                Factor = 25.4;
            }
            if (dataUnit == SystemUnit.Metric && outputUnit == SystemUnit.Inch) {
                Factor = 0.039370079;
            }
            // Errors, including the XmlException raised on a failed save, surface only through
            // Feedback.ShowError; the caller gets no exception and no result that tells success
            // from failure.
            try {
                WriteXml(outputUnit, machine, outputFolder);
            }
            catch (Exception Ex) {
                Feedback.ShowError(Ex.Message);
            }
        }

        private void WriteXml(SystemUnit outputUnit, Machine machine, string outputFolder) {

            // The document root is Data, with its children in this order: DataInfo,
            // CutDataTableDefinition, CutInfoDefinition, then WorkpieceData.
            XDocument xDoc = new XDocument();
            XElement xData = new XElement("Data");

            #region DataInfo

            XElement xDataInfo = new XElement("DataInfo");

            //Resources
            xDataInfo.Add(new XElement("Resources", new XAttribute("FilePath", "")));

            //File
            xDataInfo.Add(new XElement("File", new XAttribute("FileVersion", 1),
                                                new XAttribute("DataVersion", 1),
                                                new XAttribute("DataUnit", EnumToString.GetDataUnitString(outputUnit)),
                                                new XAttribute("Source", "User")));
            //Machine
            xDataInfo.Add(new XElement("Machine", new XAttribute("Name", machine.Name),
                                                    new XAttribute("Alias", machine.Name),
                                                    new XAttribute("Control", machine.ToString()),
                                                    new XAttribute("ControlAlias", machine.Name),
                                                    new XAttribute("Source", "User Conversion")));
            //Manufacturer
            xDataInfo.Add(new XElement("Manufacturer", new XAttribute("Name", EnumToString.GetManufacturerString(Manufacturer.Mitsubishi))));
            //add to data
            xData.Add(xDataInfo);

            #endregion

            #region CutDataTableDefinition
            //CutDataTableDefinition
            XElement xCutDataTableDefinition = new XElement("CutDataTableDefinition");
            // These column keys match the attribute names written on each pass element in the cut
            // data table below, so renaming one side needs the same change on the other.
            xCutDataTableDefinition.Add(new XElement("Column", new XAttribute("Key", "EPack"),
                                                                new XAttribute("Visible", "True"),
                                                                new XAttribute("Type", "Integer")));
            xCutDataTableDefinition.Add(new XElement("Column", new XAttribute("Key", "Feedrate"),
                                                                new XAttribute("Visible", "True"),
                                                                new XAttribute("Type", "Double")));
            xCutDataTableDefinition.Add(new XElement("Column", new XAttribute("Key", "Offset"),
                                                                new XAttribute("Visible", "True"),
                                                                new XAttribute("Type", "Double")));
            xCutDataTableDefinition.Add(new XElement("Column", new XAttribute("Key", "Step"),
                                                                new XAttribute("Visible", "True"),
                                                                new XAttribute("Type", "Double")));
            xData.Add(xCutDataTableDefinition);
            #endregion

            #region CutInfoDefinition
            //CutInfoDefinition
            XElement xCutInfoDefinition = new XElement("CutInfoDefinition");
            xCutInfoDefinition.Add(new XElement("CutInfo", new XAttribute("Key", "Speed"),
                                                            new XAttribute("Visible", "True"),
                                                            new XAttribute("Type", "Integer")));
            xCutInfoDefinition.Add(new XElement("CutInfo", new XAttribute("Key", "Rmax"),
                                                            new XAttribute("Visible", "True"),
                                                            new XAttribute("Type", "Double")));
            xData.Add(xCutInfoDefinition);
            #endregion

            #region WorkpieceData
            XElement xWorkpieceData = new XElement("WorkpieceData");
            foreach (var wireDiameter in machine.WireDiameters) {
                // The stored diameter is text parsed with the invariant culture, so it must use a
                // dot as the decimal separator; a value that does not parse throws and ends the
                // whole export.
                XElement xWireDiameter = new XElement("WireDiameter", new XAttribute("Value", (double.Parse(wireDiameter.Value, CultureInfo.InvariantCulture) * Factor).ToString(DecFormat, CultureInfo.InvariantCulture)));
                xWorkpieceData.Add(xWireDiameter);

                foreach (var wireType in wireDiameter.WireTypes) {
                    // Below the diameter the hierarchy runs through wire material, workpiece
                    // material, process, taper, thickness, finish and step increment; these levels
                    // copy their Value text unchanged, with no unit conversion.
                    XElement xWireMaterial = new XElement("WireMaterial", new XAttribute("Value", wireType.Value));
                    xWireDiameter.Add(xWireMaterial);

                    foreach (var material in wireType.Materials) {
                        XElement xWorkpieceMaterial = new XElement("WorkpieceMaterial", new XAttribute("Value", material.Value));
                        xWireMaterial.Add(xWorkpieceMaterial);

                        foreach (var process in material.Processes) {
                            XElement xProcess = new XElement("Process", new XAttribute("Value", process.Value));
                            xWorkpieceMaterial.Add(xProcess);

                            foreach (var taper in process.Tapers) {
                                XElement xTaper = new XElement("Taper", new XAttribute("Value", taper.Value));
                                xProcess.Add(xTaper);

                                foreach (var materialThickness in taper.MaterialThicknesses) {
                                    XElement xThickness = new XElement("Thickness", new XAttribute("Value", materialThickness.Value));
                                    xTaper.Add(xThickness);

                                    foreach (var tolerance in materialThickness.Tolerances) {
                                        XElement xFinishRa = new XElement("FinishRa", new XAttribute("Value", tolerance.Value));
                                        xThickness.Add(xFinishRa);

                                        foreach (var step in tolerance.Steps) {
                                            XElement xStepIncrement = new XElement("StepIncrement", new XAttribute("Value", step.Value));
                                            xFinishRa.Add(xStepIncrement);
                                            //add cutdata
                                            XElement xCutDataTable = new XElement("CutDataTable");
                                            xStepIncrement.Add(xCutDataTable);

                                            //cutdata
                                            int i = 0;
                                            foreach (var cutData in step.CutDatas) {
                                                string pass = "Rough";
                                                if (i > 0) {
                                                    pass = "Skim" + i;
                                                }
                                                i++;
                                                // EPack is written as stored, without scaling; the
                                                // three length values are scaled and formatted with
                                                // the invariant culture, so a dot is used whatever
                                                // the system locale.
                                                xCutDataTable.Add(new XElement(pass, new XAttribute("EPack", cutData.EPac),
                                                                                      new XAttribute("Feedrate", (cutData.Feedrate * this.Factor).ToString(DecFormat, CultureInfo.InvariantCulture)),
                                                                                      new XAttribute("Offset", (cutData.Offset * this.Factor).ToString(DecFormat, CultureInfo.InvariantCulture)),
                                                                                      new XAttribute("Step", (cutData.StepIncrement * this.Factor).ToString(DecFormat, CultureInfo.InvariantCulture))));
                                            }

                                            //Add cutinfo stuff
                                            XElement xCutInfo = new XElement("CutInfo");
                                            xStepIncrement.Add(xCutInfo);
                                        }
                                    }
                                }
                            }
                        }
                    }
                }
            }
            xData.Add(xWorkpieceData);
            #endregion

            xDoc.Add(xData);
            // The file name is the machine name plus .xml, so an existing file for the same
            // machine in that folder is replaced.
            var fName = Path.Combine(outputFolder, (machine.Name + ".xml"));
            try {
                xDoc.Save(fName);
            }
            catch (Exception ex) {
                // Rethrown with the target path added, so the message shown by the public method
                // names the file that failed.
                throw new XmlException(Properties.Resources.ErrorSavingFileToDisk + Environment.NewLine + Environment.NewLine + fName, ex);
            }

        }
    }
}
