// Stand-in for the CAM host's API, what the smart toolbar (021) needs: the host's own toolbars
// and menu bar, which an application has from the start, and the machining type that follows the
// document's machining mode (setting the mode raises the document's OnMachineModeChange).
using System;
using System.Linq;
using Esprit;
using EspritConstants;
using EspritMenus;

namespace CamHost
{
    public partial class HostToolBars
    {
        // The host's 35 toolbars, in the host's order (the milling, turning and wire-EDM ones are
        // 15, 18 and 21); add-ins add theirs after them. They start hidden.
        public static readonly string[] HostToolBarNames =
        {
            "Standard", "View", "Zoom", "Layers", "Common", "Geometry", "Modify", "Dimensioning", "Annotation",
            "Features", "Free Form", "Mold", "Knowledge Base", "Mill Tools", "SolidMill", "Mill Operations",
            "Turn Tools", "SolidTurn", "Turn Operations", "Wire Tools", "SolidWire", "Wire Operations",
            "Simulation", "NC Code", "Work Coordinates", "Planes", "Solids", "Surfaces", "Transform", "Snap",
            "Selection", "Render", "Machine Setup", "Macros", "Add-Ins",
        };

        public HostToolBars()
        {
            foreach (var name in HostToolBarNames)
                AddItem(new HostToolBar { Name = name, Visible = false });
        }
    }

    public partial class HostMenus
    {
        // The host's menu bar: File, Edit, View (3, its last popup the toolbars), Create,
        // Machining, Analyze, Tools (7), Window and Help.
        public HostMenus()
        {
            var menus = new[] { "File", "Edit", "View", "Create", "Machining", "Analyze", "Tools", "Window", "Help" }.Select(Add).ToArray();
            menus[2].Add(espMenuItemType.espMenuItem, "Refresh", 0, Type.Missing);
            var toolbars = ((HostMenuItem)menus[2].Add(espMenuItemType.espMenuPopup, "Toolbars", 0, Type.Missing)).HostSubMenu;
            toolbars.Add(espMenuItemType.espMenuItem, "Customize...", 0, Type.Missing);
            menus[6].Add(espMenuItemType.espMenuItem, "Options...", 0, Type.Missing);
        }
    }

    public partial class HostDocument
    {
        // The machining types by family (mill, turn, wire EDM), in the two sets of names the
        // parts use; a new mode of another family takes the type of the set the document uses.
        private static readonly espMachiningType[][] TypeSets =
        {
            new[] { espMachiningType.espMill, espMachiningType.espTurn, espMachiningType.espWireEDM },
            new[] { espMachiningType.espMachiningTypeMill, espMachiningType.espMachiningTypeLathe, espMachiningType.espMachiningTypeEDM },
        };

        private static int Family(string name)
        {
            if (name.Contains("EDM") || name.Contains("Wire") || name.Contains("Wedm"))
                return 2;
            return (name.Contains("Turn") || name.Contains("Lathe") || name.Contains("Swiss")) && !name.Contains("Mill") ? 1 : 0;
        }

        private void ChangeMachiningMode(espMachiningMode value)
        {
            if (machiningMode == value)
                return;
            machiningMode = value;
            int family = Family(value.ToString());
            if (Family(MachiningType.ToString()) != family)
                MachiningType = (TypeSets.FirstOrDefault(s => s.Contains(MachiningType)) ?? TypeSets[0])[family];
            OnMachineModeChange?.Invoke(value);
        }
    }
}
