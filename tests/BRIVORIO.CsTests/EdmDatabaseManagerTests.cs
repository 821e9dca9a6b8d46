/*
 * Writes a machine XML file and its translation file into a new temporary folder for each test
 * instance, opens the machine through the factory with a locale id, and checks the model that
 * comes back: the criteria tree, its captions, the cut tables and the cut info. The edit test
 * writes the model back over the same file and reopens it. A resource string is also checked. The
 * editor service's file dialog is driven by a WinForms timer that fills in or cancels whatever
 * form is open while the service call blocks.
 */
using System;
using System.IO;
using System.Linq;
using BRIVORIO.EdmDatabaseManager;
using BRIVORIO.EdmDatabaseManager.Manager.Model;
using BRIVORIO.EdmDatabaseManager.Manager.Model.Factory;
using Xunit;

namespace BRIVORIO.CsTests
{
    // 007: the EDM machine files behind the cut-data browser and editor (the windows are WPF and
    // don't run here; their model is what these tests go through).
    public class EdmDatabaseManagerTests : IDisposable
    {
        /// <summary>
        /// A new folder name for each instance keeps test runs from sharing files; Dispose deletes
        /// the folder again.
        /// </summary>
        private readonly string _folder = Path.Combine(Path.GetTempPath(), "EdmDb" + Guid.NewGuid().ToString("N"));

        /// <summary>
        /// Steel at 20.0000 has two rows, and the edit test removes the second one. Copper's
        /// thickness lists CutInfo before CutDataTable, so the first test can show that the order
        /// in the file doesn't matter.
        /// </summary>
        private const string MachineXml = @"<?xml version=""1.0"" encoding=""utf-8""?>
<Data>
  <DataInfo>
    <Resources FilePath=""FI240.res.xml"" HelpTopicId=""edm_fi240"" />
    <File FileVersion=""1"" DataVersion=""3"" DataUnit=""Metric"" Source=""Maker"" />
    <Machine Name=""FI240"" Alias=""FI 240"" Source=""Maker"" Control=""C5"" ControlAlias=""C 5"" />
    <Manufacturer Name=""DalvoVia"" Image="""" />
  </DataInfo>
  <CutDataTableDefinition>
    <Column Key=""Spool"" Visible=""True"" Type=""Integer"" />
    <Column Key=""Offset"" Visible=""True"" Type=""Double"" />
  </CutDataTableDefinition>
  <CutInfoDefinition>
    <CutInfo Key=""Ra"" Visible=""True"" Type=""Double"" />
  </CutInfoDefinition>
  <WorkpieceData>
    <WorkpieceMaterial Value=""Steel"">
      <Thickness Value=""20.0000"">
        <CutDataTable>
          <Rough Spool=""101"" Offset=""0.1820"" />
          <Skim1 Spool=""102"" Offset=""0.1410"" />
        </CutDataTable>
        <CutInfo><Ra Value=""1.6"" /></CutInfo>
      </Thickness>
      <Thickness Value=""40.0000"">
        <CutDataTable>
          <Rough Spool=""111"" Offset=""0.1880"" />
        </CutDataTable>
        <CutInfo><Ra Value=""3.2"" /></CutInfo>
      </Thickness>
    </WorkpieceMaterial>
    <WorkpieceMaterial Value=""Copper"" Caption=""CopperAlloy"">
      <Thickness Value=""10.0000"">
        <CutInfo><Ra Value=""0.8"" /></CutInfo>
        <CutDataTable>
          <Rough Spool=""201"" Offset=""0.1540"" />
        </CutDataTable>
      </Thickness>
    </WorkpieceMaterial>
  </WorkpieceData>
</Data>";

        /// <summary>
        /// fr-FR has no Thickness or Rough entry, so French captions for those fall back to en-US.
        /// </summary>
        private const string TranslationXml = @"<Resources>
  <en-US><Resource Key=""WorkpieceMaterial"" Value=""Material"" /><Resource Key=""Rough"" Value=""Rough cut"" /><Resource Key=""Thickness"" Value=""Height"" /></en-US>
  <fr-FR><Resource Key=""WorkpieceMaterial"" Value=""Matière"" /><Resource Key=""CopperAlloy"" Value=""Cuivre"" /></fr-FR>
</Resources>";

        public EdmDatabaseManagerTests()
        {
            Directory.CreateDirectory(_folder);
            // The machine file's Resources FilePath names the translation file by its bare name,
            // so both files go into the same folder.
            File.WriteAllText(Path.Combine(_folder, "FI240.xml"), MachineXml);
            File.WriteAllText(Path.Combine(_folder, "FI240.res.xml"), TranslationXml);
        }

        public void Dispose()
        {
            Directory.Delete(_folder, true);
        }

        /// <summary>
        /// The edit flag is handed on to the factory unchanged.
        /// </summary>
        private IMachine Open(int lcid, bool edit = false)
        {
            return DefaultFactory.CreateMachine(Path.Combine(_folder, "FI240.xml"), lcid, edit);
        }

        [Fact]
        public void MachineFileGivesTheCriteriaTreeAndTheCutsInTheUsersLanguage()
        {
            // 1036 is the locale id of French (France).
            IMachine machine = Open(1036);

            Assert.Equal("FI240", machine.MachineName);
            Assert.Equal("C 5", machine.ControlAlias);
            Assert.Equal(SystemUnit.Metric, machine.DataUnit);
            Assert.Equal("edm_fi240", machine.HelpTopicId);
            // The columns come back in the order of the CutDataTableDefinition.
            Assert.Equal(new[] { "Spool", "Offset" }, machine.CutDataColumns.Select(c => c.Key));

            var materials = machine.ListItem.ListItems;
            Assert.Equal(new[] { "Steel", "Copper" }, materials.Select(m => m.Value));
            // French where the file has it, else the en-US text, else the key itself.
            Assert.Equal("Matière", machine.ListItem.HeaderCaption);
            // Copper carries Caption "CopperAlloy", and that key is looked up in the translations,
            // giving "Cuivre".
            Assert.Equal("Cuivre", materials[1].DisplayName);
            // Thickness has no fr-FR entry, so the en-US "Height" is shown.
            Assert.Equal("Height", materials[0].ListItems[0].HeaderCaption);

            // ListItems[1] under Steel is thickness 40.0000, whose table holds only the Rough row.
            ICutData cuts = materials[0].ListItems[1].CutData;
            IRow rough = Assert.Single(cuts.CutDataTable.Rows);
            Assert.Equal("Rough cut", rough.Caption);
            // Cell values come back as the strings written in the file, trailing zeros included.
            Assert.Equal(new object[] { "111", "0.1880" }, rough.Cells.Select(c => c.Value));
            var ra = Assert.IsAssignableFrom<ICutInfoSingleValue>(Assert.Single(cuts.CutInfoItems));
            Assert.Equal("3.2", ra.Value);
            // A table that follows its cut info in the file is read the same.
            Assert.Equal(new object[] { "201", "0.1540" }, materials[1].ListItems[0].CutData.CutDataTable.Rows[0].Cells.Select(c => c.Value));
        }

        [Fact]
        public void EditedMachineIsWrittenBackAndReadTheSame()
        {
            // 1033 is English (United States).
            IMachine machine = Open(1033, true);
            ICutData cuts = machine.ListItem.ListItems[0].ListItems[0].CutData;
            // Cells[1] is the Offset of Steel 20's Rough row: 0.1820 becomes 0.1900.
            cuts.CutDataTable.Rows[0].Cells[1].Value = "0.1900";
            IRow row = DefaultFactory.CreateRow("Skim2", "Skim 2");
            row.Cells.Add(DefaultFactory.CreateCell("Spool", "103", 0));
            // 0 and 1 are the places of Spool and Offset in the column definition.
            row.Cells.Add(DefaultFactory.CreateCell("Offset", "0.1280", 1));
            // Add puts Skim2 third, after Rough and Skim1; RemoveAt(1) then drops Skim1, leaving
            // Rough and Skim2 as checked below.
            cuts.CutDataTable.Rows.Add(row);
            cuts.CutDataTable.Rows.RemoveAt(1);
            machine.MachineAlias = "FI 240 edited";

            // The file read at the start is overwritten, so the reopened machine shows the edits.
            new XmlWriter(machine).WriteXml(machine.FileName);

            IMachine again = Open(1033);
            Assert.Equal("FI 240 edited", again.MachineAlias);
            Assert.Equal(SystemUnit.Metric, again.DataUnit);
            // The edit doesn't touch DataVersion, so "3" from the file must survive.
            Assert.Equal("3", again.DataVersion);
            ICutData back = again.ListItem.ListItems[0].ListItems[0].CutData;
            Assert.Equal(new[] { "Rough", "Skim2" }, back.CutDataTable.Rows.Select(r => r.Key));
            Assert.Equal(new object[] { "101", "0.1900", "103", "0.1280" }, back.CutDataTable.Rows.SelectMany(r => r.Cells).Select(c => c.Value));
            Assert.Equal("1.6", ((ICutInfoSingleValue)back.CutInfoItems[0]).Value);
            // The caption of a value and the translation file stay.
            Assert.Equal("CopperAlloy", again.ListItem.ListItems[1].DisplayName);
            // The raw text is read because the Resources path is checked as an attribute of the
            // written file.
            Assert.Contains("FilePath=\"FI240.res.xml\"", File.ReadAllText(machine.FileName));
        }

        [Fact]
        public void MissingFileLeavesAnEmptyMachine()
        {
            // No file of this name exists; the factory is expected to return an empty machine
            // rather than throw.
            IMachine machine = DefaultFactory.CreateMachine(Path.Combine(_folder, "none.xml"), 1033, false);
            Assert.Empty(machine.ListItem.ListItems);
            Assert.Equal("", machine.MachineName);
        }
    }

    // 026: the WPF shell's strings.
    public class WpfResourcesTests
    {
        [Fact]
        public void ShellStringsComeFromTheLibrary()
        {
            Assert.Equal("Author", BRIVORIO.Wpf.Properties.Resources.BackStage_DocInfo_Author);
            Assert.Equal("Back to document view >", BRIVORIO.Wpf.Properties.Resources.BackStage_DocInfo_BackToDocumentView);
        }
    }
    #region 006: the stand-alone editor's service
    // 007's Open command asks the editor's service for a machine file (a file dialog on the folder given).
    public class EdmDatabaseEditorTests
    {
        // Answers the file dialog as a user does: types the name and clicks Open, or clicks Cancel (typed null).
        // Whatever is still open after ten seconds is cancelled, so the test can't hang.
        private static bool Pick(string folder, string typed, out string file, out string shown)
        {
            // seen keeps the last text read from a dialog and is handed back through shown even if
            // the service call throws.
            string seen = null;
            DateTime start = DateTime.Now;
            // A WinForms timer ticks through the message loop, which the modal dialog keeps
            // running while GetMachineFile blocks.
            var timer = new System.Windows.Forms.Timer { Interval = 200 };
            timer.Tick += (s, e) =>
            {
                foreach (var form in System.Windows.Forms.Application.OpenForms.Cast<System.Windows.Forms.Form>().ToList())
                {
                    var controls = All(form).ToList();
                    // The form title and each combo box's text, joined by '|', record what the
                    // dialog showed.
                    seen = form.Text + "|" + string.Join("|", controls.OfType<System.Windows.Forms.ComboBox>().Select(c => c.Text));
                    // Requiring the exact ComboBox type with the DropDown style picks the editable
                    // file-name box.
                    var name = controls.OfType<System.Windows.Forms.ComboBox>().FirstOrDefault(c => c.GetType() == typeof(System.Windows.Forms.ComboBox) && c.DropDownStyle == System.Windows.Forms.ComboBoxStyle.DropDown);
                    // A null name, no name box, or ten seconds gone all end in Cancel.
                    if (typed != null && name != null && DateTime.Now - start < TimeSpan.FromSeconds(10))
                    {
                        name.Text = typed;
                        // The '&' is removed because it marks the button's access key.
                        controls.OfType<System.Windows.Forms.Button>().First(b => b.Text.Replace("&", "") == "Open").PerformClick();
                    }
                    else
                        form.DialogResult = System.Windows.Forms.DialogResult.Cancel;
                }
            };
            timer.Start();
            try
            {
                return new BRIVORIO.EdmDatabaseEditor.EdmDatabaseService().GetMachineFile(folder, out file);
            }
            finally
            {
                // Disposing the timer stops the ticks once the dialog has closed.
                timer.Dispose();
                shown = seen;
            }
        }

        /// <summary>
        /// Depth first: each control comes before its own children.
        /// </summary>
        private static System.Collections.Generic.IEnumerable<System.Windows.Forms.Control> All(System.Windows.Forms.Control parent)
        {
            foreach (System.Windows.Forms.Control c in parent.Controls)
                foreach (var x in new[] { c }.Concat(All(c)))
                    yield return x;
        }

        [Fact]
        public void MachineFileIsChosenInTheFolderOfTheCurrentFile()
        {
            string folder = Path.Combine(Path.GetTempPath(), "EdmEd" + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(folder);
            try
            {
                // The typed name must be an existing file for Open to accept it.
                File.WriteAllText(Path.Combine(folder, "FI240.xml"), "<Data />");
                string file, shown;
                Assert.True(Pick(folder, Path.Combine(folder, "FI240.xml"), out file, out shown));
                Assert.Equal(Path.Combine(folder, "FI240.xml"), file);
                // Empty entries and the typed file name are filtered out. What remains is the
                // title, the filter text and the folder's name, which shows that the dialog opened
                // on that folder.
                Assert.Equal("Select machine file|Edm Machine Files (*.xml)|" + Path.GetFileName(folder), string.Join("|", shown.Split('|').Where(t => t != "" && !t.EndsWith("FI240.xml"))));
                // Cancel hands back no file.
                Assert.False(Pick(folder, null, out file, out shown));
                // A cancelled dialog gives an empty string, not null.
                Assert.Equal("", file);
            }
            finally
            {
                // The folder is removed even when an assertion fails.
                Directory.Delete(folder, true);
            }
        }
    }
    #endregion
}
