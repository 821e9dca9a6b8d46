/*
 * Turns one Selvotro machine tree into an XML machine file in the output folder, named after the
 * machine. The public WriteXml sets the conversion factor and number format that Length and the
 * offset formatting read, so it must run before them. It then builds the whole element tree and
 * saves it. Diameters, thicknesses and offsets are scaled, while names, angles, tolerances and
 * powers are written as they are. Any failure ends in an error message box rather than an
 * exception to the caller.
 */
using System;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Xml;
using System.Xml.Linq;
using BRIVORIO.EdmDatabaseManager.Properties;

namespace BRIVORIO.EdmDatabaseManager.AccessConverter.Manufacturers.Selvotro
{
    /// <summary>
    /// Writes one Selvotro machine as a machine file: wire diameter, wire, workpiece material,
    /// machining method, thickness, angle and tolerance, each tolerance with its cuts (power,
    /// offset). Lengths are converted from the data unit to the output unit, as the other makers'
    /// writers do.
    /// </summary>
    class XmlWriter
    {
        public double Factor { get; set; }
        public string DecFormat { get; set; }

        public void WriteXml(SystemUnit outputUnit, SystemUnit dataUnit, Machine machine, string outputFolder)
        {
            DecFormat = outputUnit == SystemUnit.Inch ? "F6" : "F4";
            Factor = 1;
            // Worked cases: inch data with metric output turns Length("0.25") into 0.25 × 25.4 =
            // 6.35, written as "6.3500". Metric 10 with inch output gives 0.39370079, written as
            // "0.393701". Matching units keep a factor of 1.
            if (dataUnit == SystemUnit.Inch && outputUnit == SystemUnit.Metric)
                Factor = 25.4;
            if (dataUnit == SystemUnit.Metric && outputUnit == SystemUnit.Inch)
                Factor = 0.039370079;
            try
            {
                WriteXml(outputUnit, machine, outputFolder);
            }
            catch (Exception ex)
            {
                // Only the message is shown. A save failure shows the resource text followed by
                // the path built below.
                Feedback.ShowError(ex.Message);
            }
        }

        private string Length(string value)
        {
            // Parses with the invariant culture, so a decimal comma throws a FormatException,
            // which ends in the message box.
            return (double.Parse(value, CultureInfo.InvariantCulture) * Factor).ToString(DecFormat, CultureInfo.InvariantCulture);
        }

        private void WriteXml(SystemUnit outputUnit, Machine machine, string outputFolder)
        {
            // The DataUnit attribute takes the output unit because every length has already been
            // converted. XElement enumerates the Select queries while it is being built, so a bad
            // value throws here, before any file is written. Cuts are named by position: the first
            // is Rough, then Skim1, Skim2 and so on.
            var data = new XElement("Data",
                new XElement("DataInfo",
                    new XElement("Resources", new XAttribute("FilePath", "")),
                    new XElement("File", new XAttribute("FileVersion", "1"), new XAttribute("DataVersion", "1"),
                        new XAttribute("DataUnit", EnumToString.GetDataUnitString(outputUnit)), new XAttribute("Source", "User Conversion")),
                    new XElement("Machine", new XAttribute("Name", machine.Name), new XAttribute("Alias", machine.Name), new XAttribute("Control", machine.Name),
                        new XAttribute("ControlAlias", machine.Name), new XAttribute("Source", "User Conversion")),
                    new XElement("Manufacturer", new XAttribute("Name", EnumToString.GetManufacturerString(Manufacturer.Selvotro)))),
                new XElement("CutDataTableDefinition",
                    new XElement("Column", new XAttribute("Key", "Power"), new XAttribute("Visible", "True"), new XAttribute("Type", "Integer")),
                    new XElement("Column", new XAttribute("Key", "Offset"), new XAttribute("Visible", "True"), new XAttribute("Type", "Double"))),
                new XElement("CutInfoDefinition"),
                new XElement("WorkpieceData",
                    machine.WireDiameters.Select(diameter => new XElement("Wire1Diameter", new XAttribute("Value", Length(diameter.Value)),
                    diameter.WireTypes.Select(wire => new XElement("Wire1Material", new XAttribute("Value", wire.Value),
                    wire.Materials.Select(material => new XElement("WorkpieceMaterial", new XAttribute("Value", material.Value),
                    material.Methods.Select(method => new XElement("MachiningMethod", new XAttribute("Value", method.Value),
                    method.MaterialThicknesses.Select(thickness => new XElement("Thickness", new XAttribute("Value", Length(thickness.Value)),
                    thickness.Angles.Select(angle => new XElement("MaxTaper", new XAttribute("Value", angle.Value),
                    angle.Tolerances.Select(tolerance => new XElement("Tolerance", new XAttribute("Value", tolerance.Value),
                        new XElement("CutDataTable", tolerance.CutDatas.Select((cut, i) => new XElement(i == 0 ? "Rough" : "Skim" + i,
                            new XAttribute("Power", cut.Power),
                            new XAttribute("Offset", (cut.Offset * Factor).ToString(DecFormat, CultureInfo.InvariantCulture))))),
                        new XElement("CutInfo")))))))))))))))));

            // An existing file of the same name is replaced by the save.
            string fullpath = Path.Combine(outputFolder, machine.Name + ".xml");
            try
            {
                new XDocument(data).Save(fullpath);
            }
            catch (Exception ex)
            {
                throw new XmlException(Resources.ErrorSavingFileToDisk + Environment.NewLine + Environment.NewLine + fullpath, ex);
            }
        }
    }
}
