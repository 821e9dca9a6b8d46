// Part of the CAM host stand-in, what the spinning turning tool add-in (048) needs: a turret's
// custom definition in the document file, <CustomTurret> in its <Turret> with the machine axes
// <Axis Type Label X Y Z Ux Uy Uz LowerTravelLimit UpperTravelLimit/>; the host's tool page,
// which an add-in may take over (a double click on a tool of the list opens it).
using System;
using System.Globalization;
using System.Linq;
using System.Xml.Linq;
using EspritConstants;

namespace CamHost
{
    internal static class CustomTurretFile
    {
        private static readonly string[] Numbers = { "X", "Y", "Z", "Ux", "Uy", "Uz", "LowerTravelLimit", "UpperTravelLimit" };

        public static void Read(HostTurret turret, XElement e)
        {
            if (e == null)
                return;
            var definition = new HostCustomDefinition(null);
            foreach (var a in e.Elements("Axis"))
            {
                var axis = new HostCustomMachineAxis(null)
                {
                    Type = (espMachineAxisType)Enum.Parse(typeof(espMachineAxisType), (string)a.Attribute("Type")),
                    Label = (string)a.Attribute("Label"),
                };
                foreach (var n in Numbers.Where(n => a.Attribute(n) != null))
                    typeof(HostCustomMachineAxis).GetProperty(n).SetValue(axis, double.Parse((string)a.Attribute(n), CultureInfo.InvariantCulture), null);
                definition.HostCustomMachineAxes.AddItem(axis);
            }
            turret.CustomTurretDefinition = definition;
        }

        public static XElement Element(HostTurret turret)
        {
            if (!(turret.CustomTurretDefinition is HostCustomDefinition definition))
                return null;
            return new XElement("CustomTurret", definition.HostCustomMachineAxes.ToArray().OfType<HostCustomMachineAxis>().Select(axis =>
                new XElement("Axis", new XAttribute("Type", axis.Type), new XAttribute("Label", axis.Label ?? ""),
                    Numbers.Select(n => new XAttribute(n, Convert.ToString(typeof(HostCustomMachineAxis).GetProperty(n).GetValue(axis, null), CultureInfo.InvariantCulture))))));
        }
    }

    internal static class ToolPage
    {
        // As after the tool's type is chosen on the host's tool page: the add-ins are asked first
        // (OnEdit); unless one takes the edit over, the host's own page edits the tool.
        public static void Edit(HostApplication app, ValvaFen.ITechnology tool)
        {
            bool taken = false;
            int result = 0;
            app.HostDocument.HostTechnologyUtility.FireOnEdit(tool, espTechEditType.espTechEditAfterNewTechnologySelected, ref taken, ref result);
            if (!taken)
                app.HostDocument.HostGUI.EditTool(tool);
        }
    }
}
