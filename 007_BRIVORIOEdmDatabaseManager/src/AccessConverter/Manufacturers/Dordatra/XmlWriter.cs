/*
 * Turns a machine's nested cutting data into an XML document and saves it as the machine's name
 * plus ".xml" in the output folder. The public WriteXml first sets Factor and DecFormat from the
 * data and output units. Each scaled length or speed later reads both properties, so they must be
 * set before the private WriteXml runs. The private WriteXml writes fixed header and definition
 * sections, then walks fluid, wire diameter, wire material, workpiece material, thickness,
 * machining type and nozzle. It hands each nozzle to AddLpData or AddLnData, both of which build
 * cut tables and cut-info blocks from the same helpers (GetHeader, GetOtherInfo, GetQaic, GetSfcc,
 * GetAverageSpeed). Errors from building or saving are caught in the public method and shown to
 * the user rather than thrown.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Text;
using System.Xml;
using System.Xml.Linq;
using BRIVORIO.EdmDatabaseManager.Properties;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Dordatra
{
    /// <summary>
    /// This class holds all methods needed for converting Dordatra data to the S3 format.
    /// </summary>
    internal class XmlWriter
    {
        /// <summary>
        /// Epsilon number for double math.
        /// </summary>
        private const double Epsilon = 0.000001;

        /// <summary>
        /// Generates an S3 machine file from the machines input data.
        /// </summary>
        /// <param name="outputUnit">The unit the output data is in.</param>
        /// <param name="dataUnit">The unit the original data is in.</param>
        /// <param name="machine">The machine to output the S3 data for.</param>
        /// <param name="outputFolder">The folder to output the resultant data to.</param>
        public void WriteXml(SystemUnit outputUnit, SystemUnit dataUnit, Machine machine, string outputFolder)
        {
            // The output unit alone picks the number format: inch output gets six decimals and
            // anything else four, e.g. 0.5 becomes "0.500000" or "0.5000".
            if (outputUnit == SystemUnit.Inch)
            {
                DecFormat = "F6";
            }
            else
            {
                DecFormat = "F4";
            }

            // Factor converts lengths and speeds from the data unit to the output unit; when the
            // units are equal, values pass through unchanged.
            if (dataUnit == outputUnit)
            {
                Factor = 1;
            }

            if (dataUnit == SystemUnit.Inch && outputUnit == SystemUnit.Metric)
            {
                // 25.4 converts inches to millimetres, e.g. a 0.01 wire diameter is written as
                // 0.254.
                Factor = 25.4;
            }

            if (dataUnit == SystemUnit.Metric && outputUnit == SystemUnit.Inch)
            {
                // This factor is about 1/25.4, e.g. 0.25 becomes 0.009843 under the F6 format.
                Factor = 0.039370079;
            }

            // Factor and DecFormat are set above before this call because every scaled value in
            // the document reads them.
            try
            {
                WriteXml(outputUnit, machine, outputFolder);
            }
            catch (Exception ex)
            {
                // Any exception from building or saving ends here, including the XmlException
                // wrapped around a save failure. It is only shown to the user, so the caller gets
                // neither an exception nor a result.
                Feedback.ShowError(ex.Message);
            }
        }

        /// <summary>
        /// Gets or sets the factor to multiply the data by in order to save in the correct unit.
        /// </summary>
        public double Factor { get; set; }

        /// <summary>
        /// Standard .NET numeric format string (F4 or F6), always used with the invariant culture,
        /// so the decimal separator in scaled values is always a point.
        /// </summary>
        public string DecFormat { get; set; }

        /// <summary>
        /// Writes an S3 machine xml.
        /// </summary>
        /// <param name="outputUnit">The unit the machine will be output in.</param>
        /// <param name="machine">The machine to write the S3 xml for.</param>
        /// <param name="outputFolder">Folder for the output files.</param>
        private void WriteXml(SystemUnit outputUnit, Machine machine, string outputFolder)
        {
            // Create document.
            var doc = new XDocument();

            // Data element.
            var xData = new XElement("Data");

            // DataInfo element.
            var xDataInfo = new XElement("DataInfo");
            // The resource path is left empty, file and data versions are fixed at 1, and DataUnit
            // names the output unit, not the unit of the source data.
            xDataInfo.Add(new XElement("Resources", new XAttribute("FilePath", "")));
            xDataInfo.Add(new XElement("File",
                                       new XAttribute("FileVersion", "1"),
                                       new XAttribute("DataVersion", "1"),
                                       new XAttribute("DataUnit", EnumToString.GetDataUnitString(outputUnit)),
                                       new XAttribute("Source", "User")));
            // Machine name and control are each written twice, as the name and as the alias.
            xDataInfo.Add(new XElement("Machine",
                                       new XAttribute("Name", machine.Name),
                                       new XAttribute("Alias", machine.Name),
                                       new XAttribute("Control", machine.Control),
                                       new XAttribute("ControlAlias", machine.Control),
                                       new XAttribute("Source", "User Conversion")));
            xDataInfo.Add(new XElement("Manufacturer",
                                       new XAttribute("Name", EnumToString.GetManufacturerString(Manufacturer.Dordatra))));
            // DataInfo is added first, so the root's children come out in the order DataInfo,
            // CutDataTableDefinition, CutInfoDefinition, WorkpieceData.
            xData.Add(xDataInfo);

            // CutDataTableDefinitions
            var xCutDataTable = new XElement("CutDataTableDefinition");
            // Declares the three cut-table columns; the rows written later carry Offset and
            // Feedrate attributes plus a Header string.
            xCutDataTable.Add(new XElement("Column",
                                           new XAttribute("Key", "Offset"),
                                           new XAttribute("Visible", "True"),
                                           new XAttribute("Type", "Double")));
            xCutDataTable.Add(new XElement("Column",
                                           new XAttribute("Key", "Feedrate"),
                                           new XAttribute("Visible", "True"),
                                           new XAttribute("Type", "Double")));
            xCutDataTable.Add(new XElement("Column",
                                           new XAttribute("Key", "CutData"),
                                           new XAttribute("Visible", "True"),
                                           new XAttribute("Type", "String")));
            xData.Add(xCutDataTable);

            // CutInfoDefinitions
            var xCutInfo = new XElement("CutInfoDefinition");
            // Declares the cut-info keys. The nozzle writers fill in Speed, OtherInfo, QAIC and
            // SFCC under each CutInfo element, and in the LP layout Precision appears as a
            // wrapping element instead.
            xCutInfo.Add(new XElement("CutInfo",
                                      new XAttribute("Key", "Precision"),
                                      new XAttribute("Visible", "True"),
                                      new XAttribute("Type", "Integer")));
            xCutInfo.Add(new XElement("CutInfo",
                                      new XAttribute("Key", "Speed"),
                                      new XAttribute("Visible", "True"),
                                      new XAttribute("Type", "Double")));
            xCutInfo.Add(new XElement("CutInfo",
                                      new XAttribute("Key", "Ry"),
                                      new XAttribute("Visible", "True"),
                                      new XAttribute("Type", "Double")));
            xCutInfo.Add(new XElement("CutInfo",
                                      new XAttribute("Key", "Hint"),
                                      new XAttribute("Visible", "True"),
                                      new XAttribute("Type", "String")));
            xCutInfo.Add(new XElement("CutInfo",
                                      new XAttribute("Key", "OtherInfo"),
                                      new XAttribute("Visible", "True"),
                                      new XAttribute("Type", "String")));
            xCutInfo.Add(new XElement("CutInfo",
                                      new XAttribute("Key", "QAIC"),
                                      new XAttribute("Visible", "True"),
                                      new XAttribute("Type", "String")));
            xCutInfo.Add(new XElement("CutInfo",
                                      new XAttribute("Key", "SFCC"),
                                      new XAttribute("Visible", "True"),
                                      new XAttribute("Type", "String")));
            xData.Add(xCutInfo);

            // Workpiece data.
            var xWorkpieceData = new XElement("WorkpieceData");

            // Iterate through WorkpieceData.
            foreach (MachiningFluid machiningFluid in machine.MachiningFluids)
            {
                // Add fluid node.
                XElement xFluid = new XElement("Fluid", new XAttribute("Value", machiningFluid.Value));
                // The tree nests one level per loop: fluid, wire diameter, wire material,
                // workpiece material, thickness, machining type and nozzle position, mirroring the
                // machine's object graph. An empty collection simply leaves its parent element
                // without children.
                xWorkpieceData.Add(xFluid);

                // Only wire diameter and thickness are scaled by Factor at this level. The raw,
                // unscaled values are passed on to the nozzle writers, where GetSfcc matches them
                // against fixed numbers.
                foreach (WireDiameter wireDia in machiningFluid.WireDiameters)
                {
                    // Add wire diameter node.
                    XElement xWireDiameter = new XElement("WireDiameter",
                                                          new XAttribute("Value", (wireDia.Value * Factor).ToString(DecFormat, CultureInfo.InvariantCulture)));
                    xFluid.Add(xWireDiameter);

                    foreach (WireType wireMaterial in wireDia.WireTypes)
                    {
                        // Add wire material node.
                        XElement xWireType = new XElement("WireMaterial", new XAttribute("Value", wireMaterial.Value));
                        xWireDiameter.Add(xWireType);

                        foreach (Material workpieceMaterial in wireMaterial.Materials)
                        {
                            // Add workpiece material node.
                            XElement xWorkpieceMaterial = new XElement("WorkpieceMaterial", new XAttribute("Value", workpieceMaterial.Value));
                            xWireType.Add(xWorkpieceMaterial);

                            // Thickness is written scaled, e.g. 50 with metric data and inch
                            // output gives 50 * 0.039370079 = 1.968504.
                            foreach (MaterialThickness materialThickness in workpieceMaterial.MaterialThicknesses)
                            {
                                // Add thickness node.
                                XElement xThickness = new XElement("Thickness", new XAttribute("Value", (materialThickness.Value * Factor).ToString(DecFormat, CultureInfo.InvariantCulture)));
                                xWorkpieceMaterial.Add(xThickness);

                                foreach (MachiningType machiningType in materialThickness.MachiningTypes)
                                {
                                    // Add machining type node.
                                    XElement xMachiningType = new XElement("MachiningType", new XAttribute("Value", machiningType.Value));
                                    xThickness.Add(xMachiningType);

                                    foreach (Nozzle nozzle in machiningType.Nozzles)
                                    {
                                        // Add nozzle node.
                                        XElement xNozzle = new XElement("NozzlePosition", new XAttribute("Value", nozzle.Value));
                                        xMachiningType.Add(xNozzle);

                                        // The check is case-insensitive and matches "lp" anywhere
                                        // in the control name. Such controls take the LP layout
                                        // with Ry grouping and fluid-based bands; all other
                                        // controls take the simpler LN layout.
                                        if (machine.Control.ToLower().Contains("lp"))
                                        {
                                            // Only the LP writer receives the fluid name, which
                                            // selects between the water and the oil band
                                            // thresholds.
                                            AddLpData(nozzle, ref xNozzle, wireDia.Value, materialThickness.Value, workpieceMaterial.Value, machiningFluid.Value);
                                        }
                                        else
                                        {
                                            AddLnData(nozzle, ref xNozzle, wireDia.Value, materialThickness.Value, workpieceMaterial.Value);
                                        }
                                    }
                                }
                            }
                        }
                    }
                }
            }

            // The workpiece tree is attached only once it is complete, after the definition
            // sections.
            xData.Add(xWorkpieceData);
            doc.Add(xData);

            // The machine name is passed through GetValidFileName before being used as the file
            // name; XDocument.Save replaces an existing file with that name.
            string xmlFile = Path.Combine(outputFolder, Utilities.GetValidFileName(machine.Name) + ".xml");
            try
            {
                doc.Save(xmlFile);
            }
            catch (Exception ex)
            {
                // A save failure is rethrown with the target path appended to the message, and the
                // public WriteXml then shows that text.
                throw new XmlException(Resources.ErrorSavingFileToDisk + Environment.NewLine + Environment.NewLine + xmlFile, ex);
            }
        }

        #region LP

        /// <summary>
        /// Adds LP data to an existing nozzle node.
        /// </summary>
        /// <param name="nozzle">The nozzle data.</param>
        /// <param name="xNozzle">XML element of the nozzle.</param>
        /// <param name="wireDiameter">The wire diameter.</param>
        /// <param name="thickness">The material thickness.</param>
        /// <param name="workpiece">The workpiece material.</param>
        /// <param name="fluid">The eroding fluid.</param>
        private void AddLpData(Nozzle nozzle, ref XElement xNozzle, double wireDiameter, double thickness, string workpiece, string fluid)
        {
            // Works in two passes: first it collects the distinct Ry values of the nozzle's
            // settings, then it writes one set of Condition and FinishRy elements per Ry group.
            List<double> rygs = new List<double>();

            // Make a list of unique reference Ry values.
            Hashtable htFinishRyChecker = new Hashtable();
            foreach (CutSetting cutSetting in nozzle.CutSettings)
            {
                // If we haven't processed an Ry field that is the same yet.
                if (!htFinishRyChecker.ContainsKey(cutSetting.Ry))
                {
                    // The Hashtable drops exact duplicates, and the list keeps first-seen order,
                    // e.g. Ry values 2.0, 1.0, 2.0 give the groups 2.0 then 1.0.
                    htFinishRyChecker.Add(cutSetting.Ry, cutSetting.Ry);
                    rygs.Add(cutSetting.Ry);
                }
            }

            // Write the data to the XDocument.
            foreach (double ryg in rygs)
            {
                // These band and condition elements are reset for each Ry group, so elements are
                // shared only among settings of the same group, and each new group builds its own.
                XElement x1Time = null;
                XElement x2Times = null;
                XElement x3OrMore = null;
                XElement x3OrMore_0dot7 = null;
                XElement x3OrMore_0dot8_0dot9 = null;
                XElement x3OrMore_1dot0_3dot9 = null;
                XElement x3OrMore_4dot0 = null;
                // Filter the cut settings so we only have elements with the correct Ry value.
                List<CutSetting> cutSettings = GetRyCutSettings(ryg, nozzle.CutSettings);
                // If we only have one cut setting.
                if (cutSettings.Count == 1)
                {
                    // A group found by GetRyCutSettings always has at least one member, because
                    // its key came from the same list; a single member gets a FinishRy labelled
                    // with its exact Ry and no Precision level.
                    var cutSetting = cutSettings[0];
                    if (cutSetting.CutCount <= 2)
                    {
                        // Counts 1 and 2 give "1Time" and "2Times". Any count up to 2, including
                        // 0, gets its own Condition, e.g. 0 yields "0Times".
                        string condition = cutSetting.CutCount == 1 ? cutSetting.CutCount + "Time" : cutSetting.CutCount + "Times";
                        XElement xCondition = new XElement("Condition", new XAttribute("Value", condition));
                        xNozzle.Add(xCondition);

                        XElement xFinishRy = new XElement("FinishRy", new XAttribute("Value", cutSetting.Ry));
                        xCondition.Add(xFinishRy);

                        // false writes the cut table and info directly under FinishRy, without a
                        // Precision wrapper.
                        AddPrecisionCut(ref xFinishRy, cutSetting.Cuts, cutSetting, wireDiameter, thickness, workpiece, false);
                    }
                    else
                    {
                        // x3OrMore is always null at this point because it was just reset for this
                        // group, so each single-setting group with three or more cuts gets its own
                        // 3orMore condition.
                        if (x3OrMore == null)
                        {
                            x3OrMore = new XElement("Condition", new XAttribute("Value", "3orMore"));
                            xNozzle.Add(x3OrMore);
                        }

                        XElement xFinishRy = new XElement("FinishRy", new XAttribute("Value", cutSetting.Ry));
                        x3OrMore.Add(xFinishRy);

                        AddPrecisionCut(ref xFinishRy, cutSetting.Cuts, cutSetting, wireDiameter, thickness, workpiece, false);
                    }
                }
                else
                {
                    // If we have any cut settings, write the condition.
                    XElement xCondition = null;
                    // Reached when two or more settings share one Ry. xCondition is reassigned
                    // only when a condition element is created, so a setting with three or more
                    // cuts after the first such one keeps whichever condition was created last.
                    foreach (CutSetting cutSetting in cutSettings)
                    {
                        if (cutSetting.CutCount <= 2)
                        {
                            string condition = cutSetting.CutCount == 1 ? cutSetting.CutCount + "Time" : cutSetting.CutCount + "Times";
                            xCondition = new XElement("Condition", new XAttribute("Value", condition));
                            xNozzle.Add(xCondition);
                        }
                        else
                        {
                            // If we haven't already written a 3 or more element.
                            if (x3OrMore == null)
                            {
                                x3OrMore = new XElement("Condition", new XAttribute("Value", "3orMore"));
                                xCondition = x3OrMore;
                                xNozzle.Add(xCondition);
                            }
                        }

                        // Add appropriate Ry bands.
                        double cutsRycs = cutSetting.Ry;
                        // Fluid names are compared case-insensitively. A fluid that is neither
                        // water nor oil matches no band, so its condition is written with no
                        // FinishRy under it.
                        if (fluid.ToLower() == "water")
                        {
                            // Water bands are below 1.5, from 1.5 up to 3.1, from 3.1 up to 6.1,
                            // and 6.1 or above. Each Ry falls in exactly one band, e.g. Ry 2.0
                            // lands in the second.
                            if (cutsRycs < 1.5)
                            {
                                // Each band element is created once per group, under the condition
                                // current at that moment. Later settings in the same band add
                                // further Precision children to that same element.
                                if (x1Time == null)
                                {
                                    x1Time = new XElement("FinishRy", new XAttribute("Value", "- 1.5"));
                                    xCondition.Add(x1Time);
                                }

                                // true wraps each setting's cut table and info in its own
                                // Precision element, which keeps several settings that share one
                                // band apart.
                                AddPrecisionCut(ref x1Time, cutSetting.Cuts, cutSetting, wireDiameter, thickness, workpiece, true);
                            }

                            if (cutsRycs >= 1.5 && cutsRycs < 3.1)
                            {
                                if (x2Times == null)
                                {
                                    x2Times = new XElement("FinishRy", new XAttribute("Value", "1.6 - 3.0"));
                                    xCondition.Add(x2Times);
                                }

                                AddPrecisionCut(ref x2Times, cutSetting.Cuts, cutSetting, wireDiameter, thickness, workpiece, true);
                            }

                            if (cutsRycs >= 3.1 && cutsRycs < 6.1)
                            {
                                if (x3OrMore_1dot0_3dot9 == null)
                                {
                                    x3OrMore_1dot0_3dot9 = new XElement("FinishRy", new XAttribute("Value", "3.1 - 6.0"));
                                    xCondition.Add(x3OrMore_1dot0_3dot9);
                                }

                                AddPrecisionCut(ref x3OrMore_1dot0_3dot9, cutSetting.Cuts, cutSetting, wireDiameter, thickness, workpiece, true);
                            }

                            if (cutsRycs >= 6.1)
                            {
                                if (x3OrMore_4dot0 == null)
                                {
                                    x3OrMore_4dot0 = new XElement("FinishRy", new XAttribute("Value", "6.1 -"));
                                    xCondition.Add(x3OrMore_4dot0);
                                }

                                AddPrecisionCut(ref x3OrMore_4dot0, cutSetting.Cuts, cutSetting, wireDiameter, thickness, workpiece, true);
                            }
                        }

                        if (fluid.ToLower() == "oil")
                        {
                            // Oil bands are below 0.8, from 0.8 up to 1.0, from 1.0 up to 4.0, and
                            // 4.0 or above, e.g. Ry 0.85 goes into the element labelled "0.8 -
                            // 0.9".
                            if (cutsRycs < 0.8)
                            {
                                if (x3OrMore_0dot7 == null)
                                {
                                    x3OrMore_0dot7 = new XElement("FinishRy", new XAttribute("Value", "- 0.7"));
                                    xCondition.Add(x3OrMore_0dot7);
                                }

                                AddPrecisionCut(ref x3OrMore_0dot7, cutSetting.Cuts, cutSetting, wireDiameter, thickness, workpiece, true);
                            }

                            if (cutsRycs >= 0.8 && cutsRycs < 1.0)
                            {
                                if (x3OrMore_0dot8_0dot9 == null)
                                {
                                    x3OrMore_0dot8_0dot9 = new XElement("FinishRy", new XAttribute("Value", "0.8 - 0.9"));
                                    xCondition.Add(x3OrMore_0dot8_0dot9);
                                }

                                AddPrecisionCut(ref x3OrMore_0dot8_0dot9, cutSetting.Cuts, cutSetting, wireDiameter, thickness, workpiece, true);
                            }

                            if (cutsRycs >= 1.0 && cutsRycs < 4.0)
                            {
                                // The two upper oil bands reuse the variables of the two upper
                                // water bands; only one fluid branch can match in a call, so they
                                // are never filled by both.
                                if (x3OrMore_1dot0_3dot9 == null)
                                {
                                    x3OrMore_1dot0_3dot9 = new XElement("FinishRy", new XAttribute("Value", "1.0 - 3.9"));
                                    xCondition.Add(x3OrMore_1dot0_3dot9);
                                }

                                AddPrecisionCut(ref x3OrMore_1dot0_3dot9, cutSetting.Cuts, cutSetting, wireDiameter, thickness, workpiece, true);
                            }

                            if (cutsRycs >= 4.0)
                            {
                                if (x3OrMore_4dot0 == null)
                                {
                                    x3OrMore_4dot0 = new XElement("FinishRy", new XAttribute("Value", "4.0 -"));
                                    xCondition.Add(x3OrMore_4dot0);
                                }

                                AddPrecisionCut(ref x3OrMore_4dot0, cutSetting.Cuts, cutSetting, wireDiameter, thickness, workpiece, true);
                            }
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Adds cut data to an XElement.
        /// </summary>
        /// <param name="parentElement">The element to add the cut to.</param>
        /// <param name="cuts">The cuts to add.</param>
        /// <param name="cutSetting">The cut setting containing data to output.</param>
        /// <param name="wireDiameter">Wire diameter.</param>
        /// <param name="thickness">Material thickness.</param>
        /// <param name="workpiece">The workpiece material.</param>
        /// <param name="addPrecisionNode">Whether to add the precision node.</param>
        private void AddPrecisionCut(ref XElement parentElement, List<Cut> cuts, CutSetting cutSetting, double wireDiameter, double thickness, string workpiece, bool addPrecisionNode)
        {
            // CutDataTable is always added before CutInfo, either under the new Precision element
            // or directly under the parent.
            XElement xCutInfo = new XElement("CutInfo");
            XElement xCutDataTable = new XElement("CutDataTable");
            if (addPrecisionNode)
            {
                // The Precision value is the setting's Precision written as-is; this wrapper is
                // only requested from the multi-setting band path of AddLpData.
                XElement xPrecision = new XElement("Precision", new XAttribute("Value", cutSetting.Precision));
                parentElement.Add(xPrecision);
                xPrecision.Add(xCutDataTable);
                xPrecision.Add(xCutInfo);
            }
            else
            {
                parentElement.Add(xCutDataTable);
                parentElement.Add(xCutInfo);
            }

            // One row per cut, in list order, with the element named by CutNumber.
            foreach (Cut cut in cuts)
            {
                // CutNumber 1 becomes Rough, 2 becomes Skim1 and 3 becomes Skim2, while zero or a
                // negative number stays Startup. Duplicate CutNumbers produce sibling elements
                // with the same name.
                string cutName = "Startup";
                if (cut.CutNumber == 1)
                {
                    cutName = "Rough";
                }
                else if (cut.CutNumber > 1)
                {
                    cutName = "Skim" + (cut.CutNumber - 1);
                }

                // Feedrate is the mean of VMax and VMin, scaled, e.g. VMin 2 and VMax 4 with
                // Factor 25.4 give 3 * 25.4 = "76.2000". Offset is scaled the same way, while the
                // Header copies the raw values.
                xCutDataTable.Add(new XElement(cutName,
                                               new XAttribute("Feedrate", ((cut.VMax + cut.VMin) / 2 * Factor).ToString(DecFormat, CultureInfo.InvariantCulture)),
                                               new XAttribute("Offset", (cut.Offset * Factor).ToString(DecFormat, CultureInfo.InvariantCulture)),
                                               new XAttribute("Header", GetHeader(cut, cutSetting))));
            }

            // Speed is computed from cutSetting.Cuts; every caller passes that same list as cuts,
            // so it covers exactly the rows written above.
            xCutInfo.Add(new XElement("Speed", new XAttribute("Value", (GetAverageSpeed(cutSetting.Cuts) * Factor).ToString(DecFormat, CultureInfo.InvariantCulture))));
            xCutInfo.Add(new XElement("OtherInfo", new XAttribute("Value", GetOtherInfo(cutSetting))));
            xCutInfo.Add(new XElement("QAIC", new XAttribute("Value", GetQaic(cutSetting))));
            // SFCC uses the unscaled wire diameter and thickness handed down from WriteXml.
            xCutInfo.Add(new XElement("SFCC", new XAttribute("Value", GetSfcc(workpiece, wireDiameter, thickness))));
        }

        /// <summary>
        /// Filters the nozzle cut settings for a certain ryg value.
        /// </summary>
        /// <param name="ry">Ry value.</param>
        /// <param name="cutSettings">The cut settings to process.</param>
        /// <returns>The filtered cut settings.</returns>
        private List<CutSetting> GetRyCutSettings(double ry, List<CutSetting> cutSettings)
        {
            // Matches within Epsilon rather than exactly, so the group also takes settings whose
            // Ry differs from the key by less than 0.000001. Input order is kept, and an empty
            // input gives an empty list.
            List<CutSetting> list = new List<CutSetting>();
            foreach (CutSetting cs in cutSettings)
            {
                if (Math.Abs(cs.Ry - ry) < Epsilon)
                {
                    list.Add(cs);
                }
            }

            return list;
        }

        #endregion

        #region LN

        /// <summary>
        /// In the LN layout there is no Ry grouping and no fluid band. Each setting becomes one
        /// FinishRy labelled with its own Ry, written in the nozzle's list order.
        /// </summary>
        private void AddLnData(Nozzle nozzle, ref XElement xNozzle, double wireDiameter, double thickness, string workpiece)
        {
            XElement xConditionThreeTimes = null;

            // Write the data to the XDocument.
            foreach (CutSetting cd in nozzle.CutSettings)
            {
                // Each setting with at most two cuts gets a separate Condition, even when two
                // settings have the same count.
                if (cd.CutCount <= 2)
                {
                    string condition = cd.CutCount == 1 ? cd.CutCount + "Time" : cd.CutCount + "Times";
                    XElement xConditionOneTwoTimes = new XElement("Condition", new XAttribute("Value", condition));
                    xNozzle.Add(xConditionOneTwoTimes);

                    XElement xFinishRy = new XElement("FinishRy", new XAttribute("Value", cd.Ry));
                    xConditionOneTwoTimes.Add(xFinishRy);

                    PopulateLnFinishElement(xFinishRy, cd, wireDiameter, thickness, workpiece);
                }
                else
                {
                    // If we haven't already written a 3 or more element.
                    if (xConditionThreeTimes == null)
                    {
                        // All settings with three or more cuts on this nozzle share one 3orMore
                        // Condition, created by the first such setting; each still adds its own
                        // FinishRy.
                        xConditionThreeTimes = new XElement("Condition", new XAttribute("Value", "3orMore"));
                        xNozzle.Add(xConditionThreeTimes);
                    }

                    XElement xFinishRy = new XElement("FinishRy", new XAttribute("Value", cd.Ry));
                    xConditionThreeTimes.Add(xFinishRy);

                    PopulateLnFinishElement(xFinishRy, cd, wireDiameter, thickness, workpiece);
                }
            }
        }

        /// <summary>
        /// Writes the same rows and cut-info entries as AddPrecisionCut, without a Precision
        /// wrapper: CutDataTable is added first, CutInfo second.
        /// </summary>
        private void PopulateLnFinishElement(XElement xFinishRy, CutSetting cutSetting, double wireDiameter, double thickness, string workpiece)
        {
            XElement xCutDataTable = new XElement("CutDataTable");
            xFinishRy.Add(xCutDataTable);
            foreach (Cut cut in cutSetting.Cuts)
            {
                string cutName = "Startup";
                if (cut.CutNumber == 1)
                {
                    cutName = "Rough";
                }
                else if (cut.CutNumber > 1)
                {
                    cutName = "Skim" + (cut.CutNumber - 1);
                }

                xCutDataTable.Add(new XElement(cutName,
                                               new XAttribute("Feedrate", ((cut.VMax + cut.VMin) / 2 * Factor).ToString(DecFormat, CultureInfo.InvariantCulture)),
                                               new XAttribute("Offset", (cut.Offset * Factor).ToString(DecFormat, CultureInfo.InvariantCulture)),
                                               new XAttribute("Header", GetHeader(cut, cutSetting))));
            }

            XElement xCutInfo = new XElement("CutInfo");
            xFinishRy.Add(xCutInfo);
            // Speed is derived from the same cuts listed in the table above.
            xCutInfo.Add(new XElement("Speed", new XAttribute("Value", (GetAverageSpeed(cutSetting.Cuts) * Factor).ToString(DecFormat, CultureInfo.InvariantCulture))));
            xCutInfo.Add(new XElement("OtherInfo", new XAttribute("Value", GetOtherInfo(cutSetting))));
            xCutInfo.Add(new XElement("QAIC", new XAttribute("Value", GetQaic(cutSetting))));
            xCutInfo.Add(new XElement("SFCC", new XAttribute("Value", GetSfcc(workpiece, wireDiameter, thickness))));
        }

        #endregion

        /// <summary>
        /// Gets the OtherInfo parameters of the cut.
        /// </summary>
        /// <returns>OtherInfo string.</returns>
        private string GetOtherInfo(CutSetting cutSetting)
        {
            // Thirteen setting values are joined by commas in a fixed order, each printed with the
            // invariant culture and none scaled by Factor, e.g. the values 1 to 13 give
            // "1,2,3,4,5,6,7,8,9,10,11,12,13".
            StringBuilder sb = new StringBuilder();
            sb.Append(cutSetting.DownDice.ToString(CultureInfo.InvariantCulture) + ",");
            sb.Append(cutSetting.UpperNozzleDiameter.ToString(CultureInfo.InvariantCulture) + ",");
            sb.Append(cutSetting.DownNozzleDiameter.ToString(CultureInfo.InvariantCulture) + ",");
            sb.Append(cutSetting.UpperNozzleDistance.ToString(CultureInfo.InvariantCulture) + ",");
            sb.Append(cutSetting.DownNozzleDistance.ToString(CultureInfo.InvariantCulture) + ",");
            sb.Append(cutSetting.Ps1.ToString(CultureInfo.InvariantCulture) + ",");
            sb.Append(cutSetting.Ps2.ToString(CultureInfo.InvariantCulture) + ",");
            sb.Append(cutSetting.Up1.ToString(CultureInfo.InvariantCulture) + ",");
            sb.Append(cutSetting.Up2.ToString(CultureInfo.InvariantCulture) + ",");
            sb.Append(cutSetting.Dn1.ToString(CultureInfo.InvariantCulture) + ",");
            sb.Append(cutSetting.Dn2.ToString(CultureInfo.InvariantCulture) + ",");
            sb.Append(cutSetting.Resistance.ToString(CultureInfo.InvariantCulture) + ",");
            sb.Append(cutSetting.TaperOffset.ToString(CultureInfo.InvariantCulture));

            return sb.ToString();
        }

        /// <summary>
        /// Gets the QAIC parameters of the cut.
        /// </summary>
        /// <param name="cutSetting">The CutSetting object.</param>
        /// <returns>QAIC string.</returns>
        private string GetQaic(CutSetting cutSetting)
        {
            // The nine Aic parameters are wrapped, comma separated, in "QAIC(" and ")", e.g.
            // "QAIC(1,2,3,4,5,6,7,8,9)". They are appended through plain string concatenation,
            // with no explicit culture.
            StringBuilder sb = new StringBuilder();
            sb.Append("QAIC(");
            sb.Append((cutSetting.Aic.Param1 + ","));
            sb.Append((cutSetting.Aic.Param2 + ","));
            sb.Append((cutSetting.Aic.Param3 + ","));
            sb.Append((cutSetting.Aic.Param4 + ","));
            sb.Append((cutSetting.Aic.Param5 + ","));
            sb.Append((cutSetting.Aic.Param6 + ","));
            sb.Append((cutSetting.Aic.Param7 + ","));
            sb.Append((cutSetting.Aic.Param8 + ","));
            sb.Append((cutSetting.Aic.Param9));
            sb.Append(")");
            return sb.ToString();
        }

        /// <summary>
        /// Gets the average speed by using this calculation (s = n/(1/s1+1/s2+...+1/sn).
        /// </summary>
        /// <param name="cuts">List of Cut objects.</param>
        /// <returns>Average speed.</returns>
        private double GetAverageSpeed(List<Cut> cuts)
        {
            // Sums the reciprocal of each cut's mid speed, (VMin + VMax) / 2, and returns the
            // reciprocal of that sum. For mid speeds 2 and 4: 1/2 + 1/4 = 0.75, result 1.3333. An
            // empty list leaves the sum at 0 and yields positive infinity; a mid speed of 0 makes
            // the sum infinite and the result 0.
            double avg = 0.0;
            foreach (Cut cut in cuts)
            {
                avg += 1.0 / ((cut.VMin + cut.VMax) / 2.0);
            }

            return 1.0 / avg;
        }

        /// <summary>
        /// Gets the Header parameter of the Cut.
        /// </summary>
        /// <param name="cut">The Cut object.</param>
        /// <param name="cutSetting">The CutSetting object.</param>
        /// <returns>Header string.</returns>
        private string GetHeader(Cut cut, CutSetting cutSetting)
        {
            // Builds a semicolon-separated string that starts with the literal "Cx" and the
            // setting's cut count, followed by the cut's fields in a fixed order. Offset is
            // printed unscaled with the invariant culture; the other plain fields use default
            // string concatenation.
            StringBuilder sb = new StringBuilder();
            sb.Append("Cx;");
            sb.Append(cutSetting.CutCount + ";");
            sb.Append(cut.On + ";");
            sb.Append(cut.Off + ";");
            sb.Append(cut.Ip + ";");
            sb.Append(cut.Hrp + ";");
            sb.Append(cut.Mao + ";");
            // Sv and V each appear twice. The first time they are truncated to whole numbers and
            // padded to 3 and 1 leading digits, e.g. Sv 45.67 gives "045" and V 7.89 gives "7".
            sb.Append(this.GetFormatedDoubleNoRounding(cut.Sv, 3, 0) + ";");
            sb.Append(this.GetFormatedDoubleNoRounding(cut.V, 1, 0) + ";");
            sb.Append(cut.Sf + ";");
            sb.Append(cut.C + ";");
            sb.Append(cut.Pik + ";");
            sb.Append(cut.Ctrl + ";");
            sb.Append(cut.Wk + ";");
            sb.Append(cut.Wt + ";");
            sb.Append(cut.Ws + ";");
            sb.Append(cut.Wp + ";");
            sb.Append(cut.Offset.ToString(CultureInfo.InvariantCulture) + ";");
            sb.Append(cut.Pc + ";");
            sb.Append(cut.Sk + ";");
            // The second time they keep one truncated decimal and are padded to 4 and 1 leading
            // digits, e.g. Sv 45.67 gives "0045.6" and V 7.89 gives "7.8".
            sb.Append(this.GetFormatedDoubleNoRounding(cut.Sv, 4, 1) + ";");
            sb.Append(this.GetFormatedDoubleNoRounding(cut.V, 1, 1));
            return sb.ToString();
        }

        /// <summary>
        /// Formats by truncation, never rounding, and left-pads with zeros up to a minimum width;
        /// callers shown here are GetHeader and GetSfcc.
        /// </summary>
        public string GetFormatedDoubleNoRounding(double value, int leadingdigits, int trailingdigits)
        {
            // trailingdigits above 8 is rejected; the multiplier 10^trailingdigits is later built
            // as an Int32, which at 8 digits is 100000000.
            if (trailingdigits > 8)
            {
                throw new FormatException("Trailing digits cannot be greater than 8");
            }

            // Only zero is rejected; a negative leadingdigits passes the check and simply results
            // in no padding.
            if (leadingdigits == 0)
            {
                throw new FormatException("Leading digits cannot be 0");
            }

            string ret = "";

            if (trailingdigits == 0)
            {
                // The int cast drops the fraction toward zero, e.g. 12.7 becomes "12" and -3.9
                // becomes "-3"; padding to 4 digits then turns "12" into "0012".
                ret = ((int)value).ToString(CultureInfo.InvariantCulture);

                if (ret.Length < leadingdigits)
                {
                    int diff1 = ret.Length;
                    for (int i = diff1; i < leadingdigits; i++)
                    {
                        ret = "0" + ret;
                    }
                }

                return ret;
            }

            // Builds 10^trailingdigits as text, e.g. "100" for 2 digits, and then converts it to
            // an int.
            string trailingResult = "1";

            for (int i = 0; i < trailingdigits; i++)
            {
                trailingResult = trailingResult + "0";
            }

            int trailingMultiplier = Convert.ToInt32(trailingResult);

            // Truncates toward zero at the requested digit, e.g. 3.456 with 1 digit gives 34.56,
            // which truncates to 34, and dividing back gives 3.4.
            double tValue = Math.Truncate(value * trailingMultiplier) / trailingMultiplier;

            ret = tValue.ToString("F" + trailingdigits, CultureInfo.InvariantCulture);

            // The minimum width counts the point: leading + trailing + 1. For example 4 and 1 pad
            // "3.4" to "0003.4", while longer results are kept whole.
            if (ret.Length < leadingdigits + trailingdigits + 1)
            {
                int diff1 = ret.Length;
                for (int i = diff1; i < leadingdigits + trailingdigits + 1; i++)
                {
                    ret = "0" + ret;
                }
            }

            return ret;
        }

        /// <summary>
        /// Gets the SFCC parameters of the cut.
        /// </summary>
        /// <param name="workpiece">Workpiece key.</param>
        /// <param name="wireDiameter">Selected wire diameter.</param>
        /// <param name="thickness">Selected thickness.</param>
        /// <returns>SFCC string.</returns>
        private string GetSfcc(string workpiece, double wireDiameter, double thickness)
        {
            // The code is workpiece code, then wire code, then four-digit thickness, e.g. steel,
            // 0.20 and 50 give "00" + "06" + "0050" = "00060050".
            string wd = "00";
            string workpieceID = string.Empty;
            // Thickness is truncated to a whole number and zero-padded to four digits, so 12.9
            // becomes "0012".
            string thicknessText = this.GetFormatedDoubleNoRounding(thickness, 4, 0);

            // Populate wire diameter constant.
            if (Math.Abs(wireDiameter - 0.03) < Epsilon)
            {
                // Wire diameters are matched within Epsilon against nine fixed values from 0.03 to
                // 0.30. An unlisted diameter keeps the default "00", the same code as 0.03.
                wd = "00";
            }

            if (Math.Abs(wireDiameter - 0.05) < Epsilon)
            {
                wd = "01";
            }

            if (Math.Abs(wireDiameter - 0.07) < Epsilon)
            {
                wd = "02";
            }

            if (Math.Abs(wireDiameter - 0.08) < Epsilon)
            {
                wd = "03";
            }

            if (Math.Abs(wireDiameter - 0.10) < Epsilon)
            {
                wd = "04";
            }

            if (Math.Abs(wireDiameter - 0.15) < Epsilon)
            {
                wd = "05";
            }

            if (Math.Abs(wireDiameter - 0.20) < Epsilon)
            {
                wd = "06";
            }

            if (Math.Abs(wireDiameter - 0.25) < Epsilon)
            {
                wd = "07";
            }

            if (Math.Abs(wireDiameter - 0.30) < Epsilon)
            {
                wd = "08";
            }

            // Populate workpiece constant.
            if (workpiece.Trim().ToLower() == "steel")
            {
                // Workpiece names are trimmed and lower-cased before matching, so " Steel "
                // matches too. An unlisted name leaves workpieceID empty, and the result is then
                // only six characters long.
                workpieceID = "00";
            }

            if (workpiece.Trim().ToLower() == "cu")
            {
                workpieceID = "01";
            }

            if (workpiece.Trim().ToLower() == "wc")
            {
                workpieceID = "02";
            }

            if (workpiece.Trim().ToLower() == "al")
            {
                workpieceID = "03";
            }

            if (workpiece.Trim().ToLower() == "gr(ed3)")
            {
                workpieceID = "04";
            }

            if (workpiece.Trim().ToLower() == "gr(iso63)")
            {
                workpieceID = "05";
            }

            if (workpiece.Trim().ToLower() == "nak")
            {
                workpieceID = "06";
            }

            if (workpiece.Trim().ToLower() == "sus")
            {
                workpieceID = "07";
            }

            if (workpiece.Trim().ToLower() == "cuw")
            {
                workpieceID = "08";
            }

            return workpieceID + wd + thicknessText;
        }
    }
}
