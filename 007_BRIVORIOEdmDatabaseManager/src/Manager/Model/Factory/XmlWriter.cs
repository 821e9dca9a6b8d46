using System.IO;
using System.Linq;
using System.Xml.Linq;

namespace BRIVORIO.EdmDatabaseManager.Manager.Model.Factory
{
    /// <summary>
    /// Writes a machine back as the machine file that XmlReader reads: DataInfo, the column and
    /// cut info definitions, and the criteria tree with each leaf's CutDataTable and CutInfo.
    /// </summary>
    internal class XmlWriter
    {
        internal XmlWriter(IMachine machine)
        {
            Machine = machine;
        }

        public IMachine Machine { get; set; }

        public void WriteXml(string fileName)
        {
            // The machine keeps no translation file name: the one the file named before is kept.
            string resourceFile = "";
            if (File.Exists(fileName))
            {
                var resources = XDocument.Load(fileName).Descendants("Resources").FirstOrDefault();
                if (resources != null)
                    resourceFile = XmlUtilities.GetAttributeValue(resources, "FilePath") ?? "";
            }

            var data = new XElement("Data",
                new XElement("DataInfo",
                    new XElement("Resources", new XAttribute("FilePath", resourceFile), new XAttribute("HelpTopicId", Machine.HelpTopicId ?? "")),
                    new XElement("File", new XAttribute("FileVersion", Machine.FileVersion ?? ""), new XAttribute("DataVersion", Machine.DataVersion ?? ""),
                        new XAttribute("DataUnit", Machine.DataUnit == SystemUnit.Metric ? "Metric" : "Inch"), new XAttribute("Source", Machine.FileSource ?? "")),
                    new XElement("Machine", new XAttribute("Name", Machine.MachineName ?? ""), new XAttribute("Alias", Machine.MachineAlias ?? ""),
                        new XAttribute("Source", Machine.Source ?? ""), new XAttribute("Control", Machine.Control ?? ""),
                        new XAttribute("ControlAlias", Machine.ControlAlias ?? "")),
                    new XElement("Manufacturer", new XAttribute("Name", Machine.Manufacturer ?? ""),
                        new XAttribute("Image", string.IsNullOrEmpty(Machine.ImagePath) ? "" : Path.GetFileName(Machine.ImagePath)))),
                new XElement("CutDataTableDefinition", Machine.CutDataColumns.Select(c => Definition("Column", c.Key, c.Visible, c.DataType))),
                new XElement("CutInfoDefinition", Machine.CutInfoDefinitions.Cast<ICutInfoDefiniiton>().Select(c => Definition("CutInfo", c.Key, c.Visible, c.DataType))),
                new XElement("WorkpieceData", Machine.ListItem.ListItems.Select(ListItemElement)));

            new XDocument(new XDeclaration("1.0", "utf-8", null), data).Save(fileName);
        }

        private static XElement Definition(string name, string key, bool visible, DataType dataType)
        {
            return new XElement(name, new XAttribute("Key", key), new XAttribute("Visible", visible ? "true" : "false"),
                new XAttribute("Type", dataType.ToString()));
        }

        /// <summary>
        /// A criterion: its header is the element name, its value an attribute, and a caption is
        /// written where it differs from the value. A leaf holds the cut data.
        /// </summary>
        private static XElement ListItemElement(IListItem item)
        {
            var element = new XElement(item.Header, new XAttribute("Value", item.Value ?? ""));
            if (!string.IsNullOrEmpty(item.DisplayName) && item.DisplayName != item.Value)
                element.Add(new XAttribute("Caption", item.DisplayName));
            element.Add(item.ListItems.Select(ListItemElement));
            if (item.CutData != null)
            {
                element.Add(new XElement("CutDataTable", item.CutData.CutDataTable.Rows.Select(row =>
                    new XElement(row.Key, row.Cells.Select(cell => new XAttribute(cell.Key, cell.Value ?? ""))))));
                element.Add(new XElement("CutInfo", item.CutData.CutInfoItems.OfType<ICutInfoSingleValue>().Select(info =>
                    new XElement(info.Key, new XAttribute("Value", info.Value ?? "")))));
            }
            return element;
        }
    }
}
