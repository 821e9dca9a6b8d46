/*
 * Builds one XML document from a machine's nested DalvoVia cut data and saves it in the output
 * folder under the machine name plus ".xml". The public WriteXml first sets Factor and DecFormat
 * from the data and output units. It then calls the private overload, which reads both properties
 * while converting lengths, so they must be set before that overload runs. The document holds a
 * header, fixed column and cut-info definitions, and then a tree that follows the machine's
 * material hierarchy down to the form tolerances, each carrying its cut rows and cut info. Any
 * exception from building or saving is shown to the user and not rethrown.
 */
using System;
using System.Xml;
using System.Xml.Linq;
using System.IO;
using System.Globalization;
using BRIVORIO.EdmDatabaseManager.Properties;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.DalvoVia
{
    /// <summary>
    /// Writes one machine's DalvoVia cut data to "&lt;machine name&gt;.xml", scaling length
    /// values from the data unit to the output unit.
    /// </summary>
    class XmlWriter
    {

        /// <summary>
        /// Multiplier applied to length values. For inch data written as metric it is 25.4, so a
        /// 0.25 diameter becomes 6.35.
        /// </summary>
        public double Factor { get; set; }
        /// <summary>
        /// Numeric format string for written numbers: "F6" for inch output and "F4" otherwise, so
        /// 6.35 is written as "6.3500".
        /// </summary>
        public string DecFormat { get; set; }

        /// <summary>
        /// Entry point that picks the precision from the output unit and the conversion factor from
        /// the unit pair, then writes the file. Errors are reported through Feedback.ShowError, so
        /// the caller gets no sign from the call itself whether the file was written.
        /// </summary>
        public void WriteXml(SystemUnit outputUnit, SystemUnit dataUnit, Machine machine, string outputFolder)
        {
            //Set decimal format and factor based on output units
            if (outputUnit == SystemUnit.Inch)
                DecFormat = "F6";
            else
                DecFormat = "F4";
            //No factor if output matches data
            if (dataUnit == outputUnit)
                Factor = 1;
            //Set factor if conversion is needed
            if (dataUnit == SystemUnit.Inch && outputUnit == SystemUnit.Metric)
                Factor = 25.4;
            // Metric to inch multiplies by the reciprocal of 25.4: 10 mm times 0.039370079 gives
            // 0.39370079, written as "0.393701" with F6.
            if (dataUnit == SystemUnit.Metric && outputUnit == SystemUnit.Inch)
                Factor = 0.039370079;

            try
            {
                // The private overload reads Factor and DecFormat, which the lines above have just
                // set.
                WriteXml(outputUnit, machine, outputFolder);
            }
            catch (Exception ex)
            {
                // Only the message is shown. A save failure arrives here as the XmlException built
                // below, and its message carries the file path.
                Feedback.ShowError(ex.Message);
            }

        }

        private void WriteXml(SystemUnit outputUnit, Machine machine, string outputFolder)
        {

            var doc = new XDocument();

            var data = new XElement("Data");

            #region  Data Info

            // The header's DataUnit attribute names the output unit, because the lengths below are
            // written already converted to it.
            var dataInfo = new XElement("DataInfo");
            dataInfo.Add(new XElement("Resources", new XAttribute("FilePath", "")));
            dataInfo.Add(new XElement("File", new XAttribute("FileVersion", "1"), new XAttribute("DataVersion", machine.DataVersion), new XAttribute("DataUnit", EnumToString.GetDataUnitString(outputUnit)), new XAttribute("Source", "User")));
            dataInfo.Add(new XElement("Machine", new XAttribute("Name", machine.Name), new XAttribute("Alias", machine.Name), new XAttribute("Control", machine.Name), new XAttribute("ControlAlias", machine.Name), new XAttribute("Source", "User Conversion")));
            dataInfo.Add(new XElement("Manufacturer", new XAttribute("Name", EnumToString.GetManufacturerString(Manufacturer.DalvoVia))));

            data.Add(dataInfo);
            #endregion

            #region Cut Data Table
            // Declares the three columns that each cut row carries as attributes: Spool as an
            // integer, and Feedrate and Offset as doubles.
            var cutDataTable = new XElement("CutDataTableDefinition");
            cutDataTable.Add(new XElement("Column", new XAttribute("Key", "Spool"), new XAttribute("Visible", "True"), new XAttribute("Type", "Integer")));
            cutDataTable.Add(new XElement("Column", new XAttribute("Key", "Feedrate"), new XAttribute("Visible", "True"), new XAttribute("Type", "Double")));
            cutDataTable.Add(new XElement("Column", new XAttribute("Key", "Offset"), new XAttribute("Visible", "True"), new XAttribute("Type", "Double")));
            data.Add(cutDataTable);
            #endregion

            #region Cut Data
            // Declares the keys that appear in the CutInfo element written under every form
            // tolerance.
            var cutInfoDefinition = new XElement("CutInfoDefinition");
            cutInfoDefinition.Add(new XElement("CutInfo", new XAttribute("Key", "Ra"), new XAttribute("Visible", "True"), new XAttribute("Type", "Double")));
            cutInfoDefinition.Add(new XElement("CutInfo", new XAttribute("Key", "Tf"), new XAttribute("Visible", "True"), new XAttribute("Type", "Double")));
            cutInfoDefinition.Add(new XElement("CutInfo", new XAttribute("Key", "Tkm"), new XAttribute("Visible", "True"), new XAttribute("Type", "Double")));
            cutInfoDefinition.Add(new XElement("CutInfo", new XAttribute("Key", "Speed"), new XAttribute("Visible", "True"), new XAttribute("Type", "Double")));
            cutInfoDefinition.Add(new XElement("CutInfo", new XAttribute("Key", "SandBlast"), new XAttribute("Visible", "True"), new XAttribute("Type", "String")));
            cutInfoDefinition.Add(new XElement("CutInfo", new XAttribute("Key", "Option"), new XAttribute("Visible", "True"), new XAttribute("Type", "String")));
            data.Add(cutInfoDefinition);


            #region WORKPIECE DATA
            // Nesting follows the source hierarchy: material, wire diameter, wire type, thickness,
            // tolerance, taper, variocut, sandblast, nozzle position, then form tolerance. An
            // empty collection at any level leaves that branch without children.
            var workPieceData = new XElement("WorkpieceData");

            foreach (var material in machine.Materials)
            {
                var workpieceMaterial = new XElement("WorkpieceMaterial",
                                            new XAttribute("Value", material.Value));
                workPieceData.Add(workpieceMaterial);
                foreach (var wireDiameter in material.WireDiameters)
                {
                    // The diameter is scaled and written with the invariant culture, so the
                    // decimal separator is a dot whatever the thread culture is.
                    var wire1diameter = new XElement("Wire1Diameter",
                                            new XAttribute("Value", (wireDiameter.Value * Factor).ToString(DecFormat, CultureInfo.InvariantCulture)));
                    workpieceMaterial.Add(wire1diameter);
                    foreach (var wiretype in wireDiameter.WireTypes)
                    {
                        var wire1material = new XElement("Wire1Material", new XAttribute("Value", wiretype.Value));
                        wire1diameter.Add(wire1material);
                        foreach (var mt in wiretype.MaterialThicknesses)
                        {
                            // Thickness arrives as text and is parsed with the current culture
                            // before scaling. Text that is not a number throws here and ends the
                            // whole write, which the public WriteXml then reports.
                            var thickness = new XElement("Thickness", new XAttribute("Value", ((double.Parse(mt.Value) * Factor)).ToString(DecFormat, CultureInfo.InvariantCulture)));
                            wire1material.Add(thickness);

                            foreach (var toler in mt.Tolerances)
                            {
                                var ra = new XElement("Ra", new XAttribute("Value", toler.Value));
                                thickness.Add(ra);
                                foreach (var taper in toler.Tapers)
                                {
                                    var maxtaper = new XElement("MaxTaper", new XAttribute("Value", taper.Value));
                                    ra.Add(maxtaper);
                                    foreach (var vario in taper.VarioCuts)
                                    {
                                        var variocut = new XElement("Variocut", new XAttribute("Value", vario.Value));
                                        maxtaper.Add(variocut);
                                        foreach (var sand in vario.SandBlasts)
                                        {
                                            var sandblast = new XElement("SandBlast", new XAttribute("Value", sand.Value));
                                            variocut.Add(sandblast);
                                            foreach (var nozzle in sand.Nozzles)
                                            {
                                                var nozzlepos = new XElement("NozzlePosition", new XAttribute("Value", nozzle.Value));
                                                sandblast.Add(nozzlepos);
                                                foreach (var form in nozzle.FormTolerances)
                                                {
                                                    var formtoler = new XElement("FormTolerance", new XAttribute("Value", form.Value));
                                                    nozzlepos.Add(formtoler);

                                                    var cutDatat = new XElement("CutDataTable");
                                                    // Counts rows so that the first becomes a Rough
                                                    // element and later ones become Skim1, Skim2 and so
                                                    // on. For three rows the elements are Rough, Skim1
                                                    // and Skim2.
                                                    int i = 0;
                                                    foreach (var cutd in form.CutDatas)
                                                    {
                                                        var t = "Rough";
                                                        if (i > 0)
                                                            t = "Skim" + i;
                                                        i++;
                                                        // Offset and Feedrate are both multiplied by Factor,
                                                        // while Spool is written unchanged.
                                                        cutDatat.Add(new XElement(t,
                                                                          new XAttribute("Spool", cutd.Spool),
                                                                          new XAttribute("Offset", (cutd.Offset * Factor).ToString(DecFormat, CultureInfo.InvariantCulture)),
                                                                          new XAttribute("Feedrate", (cutd.Feedrate * Factor).ToString(DecFormat, CultureInfo.InvariantCulture)))
                                                        );
                                                    }

                                                    formtoler.Add(cutDatat);

                                                    var cutInfo = new XElement("CutInfo");
                                                    // Ra, Tf, Tkm and Speed use the output precision but
                                                    // are not multiplied by Factor.
                                                    var xra = new XElement("Ra", new XAttribute("Value", form.Ra.ToString(DecFormat, CultureInfo.InvariantCulture)));
                                                    cutInfo.Add(xra);
                                                    var xtf = new XElement("Tf", new XAttribute("Value", form.Tf.ToString(DecFormat, CultureInfo.InvariantCulture)));
                                                    cutInfo.Add(xtf);
                                                    var xtkm = new XElement("Tkm", new XAttribute("Value", form.Tkm.ToString(DecFormat, CultureInfo.InvariantCulture)));
                                                    cutInfo.Add(xtkm);
                                                    var xspeed = new XElement("Speed", new XAttribute("Value", form.Speed.ToString(DecFormat, CultureInfo.InvariantCulture)));
                                                    cutInfo.Add(xspeed);
                                                    // SandBlast and Option are written as their raw
                                                    // values, matching the String type declared for
                                                    // them.
                                                    var xsand = new XElement("SandBlast", new XAttribute("Value", form.SandBlast));
                                                    cutInfo.Add(xsand);
                                                    var xOpt = new XElement("Option", new XAttribute("Value", form.Option));
                                                    cutInfo.Add(xOpt);
                                                    formtoler.Add(cutInfo);

                                                }
                                            }
                                        }

                                    }
                                }
                            }
                        }
                    }
                }
            }
            #endregion

            data.Add(workPieceData);

            #endregion

            doc.Add(data);
            // The file name is the machine name, so Save overwrites an existing file with that
            // name in the folder.
            string fullpath = Path.Combine(outputFolder, machine.Name + ".xml");
            try
            {
                doc.Save(fullpath);
            }
            catch (Exception ex)
            {
                // Wraps any save failure with a localized message and the full path, and keeps the
                // original exception as the inner exception.
                throw new XmlException(Resources.ErrorSavingFileToDisk + Environment.NewLine + Environment.NewLine + fullpath, ex);
            }

        }

    }
}
