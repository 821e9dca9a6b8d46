// Stand-in for the CAM host's custom properties and technology utility, what the knowledge-base
// extension (058) needs: a property holds properties of its own (the knowledge-base property of a
// feature holds its feature type and keys), the parents of a property lead up to the object whose
// properties they are, and the technology utility hands out the host's rule engine (UTechno).
using System;
using System.Collections.Generic;
using EspritConstants;

namespace EspritProperties
{
    public delegate void CustomPropertyEvents_OnValueChangedEventHandler(CustomProperty pProperty);

    public partial class CustomPropertyClass : CustomPropertiesClass
    {
    }

    // An object's properties are reached as a property too, whose parent is that object.
    public partial class CustomPropertiesClass : CustomProperty
    {
        private string caption = "";
        private object value;
        private bool visible = true;
        private CustomPropertyList list;

        // The object whose properties these are (a graphic object), or none.
        public object Owner { get; set; }

        string ICustomProperty.Name => "";
        string ICustomProperty.Caption { get => caption; set => caption = value; }
        object ICustomProperty.Value { get => value; set => this.value = value; }
        espPropertyType ICustomProperty.Type => espPropertyType.espString;
        bool ICustomProperty.Visible { get => visible; set => visible = value; }
        CustomPropertyList ICustomProperty.List { get => list; set => list = value; }
        object ICustomProperty.Parent => Owner;
        event CustomPropertyEvents_OnValueChangedEventHandler ICustomProperty.OnValueChanged { add { } remove { } }

        CustomProperty ICustomProperty.Copy()
        {
            var copy = new CustomPropertiesClass { Owner = Owner };
            foreach (CustomProperty p in Items)
                copy.AddProperty(p.Copy());
            return copy;
        }
    }
}

namespace ValvaFen
{
    // The host's technology rule engine as the technology utility hands it out: the technology it
    // works on and the values (by CL code) its rules read. The host's own rules are not rebuilt, so
    // running its defaults or the rule of a changed value leaves the technology as it is.
    public class UTechnoClass
    {
        public object Technology { get; set; }
        public Dictionary<int, object> Values { get; } = new Dictionary<int, object>();

        public void DoDefaults(bool Force)
        {
        }

        public void DoModify(int ClCode)
        {
        }
    }
}

namespace CamHost
{
    // A machining feature that the host recognizes on the part (manufacturing feature, pocket,
    // drilling, face milling, ...): a graphic object of that type with its name.
    public class HostMachiningFeature : HostGraphicObject
    {
        public HostMachiningFeature(HostDocument document, espGraphicObjectType type) : base(document, type, "MachiningFeature")
        {
        }

        public string Name { get; set; } = "";
    }

    public partial class HostDocument
    {
        // The feature joins the document, whose graphics collection reports it created.
        public HostMachiningFeature AddMachiningFeature(HostMachiningFeature feature)
        {
            HostGraphicsCollection.AddObject(feature);
            return feature;
        }
    }
}

namespace ValvaFen
{
    public partial class ParameterClass
    {
        // Set by the knowledge base when the value comes from one of its stored technologies.
        public bool FromFile { get; set; }
    }

    public partial class TechnologyClass
    {
        // Raises the technology page's events for an expression typed into a parameter and for the
        // tool a tool parameter names, as the host does; answers whether an add-in took the
        // expression (and whether it refused it), and the tool it gave.
        public bool RaiseExpression(int ClCode, espTechEditType EditMode, bool FromPropertiesDialog, string NewExpression, out bool Cancel)
        {
            bool handled = false;
            Cancel = false;
            var p = Find(ClCode);
            OnExpression?.Invoke(ClCode, EditMode, FromPropertiesDialog, p?.Value, p?.Expression ?? "", NewExpression, ref handled, ref Cancel);
            return handled;
        }

        public ITechnology RaiseGetTool(int ClCode)
        {
            ITechnology tool = null;
            OnGetTool?.Invoke(ClCode, ref tool);
            return tool;
        }
    }
}

namespace CamHost
{
    public partial class HostAddIn
    {
        // The ID of the add-in command registered under that name (case ignored), 0 when none is.
        public int CommandIdOf(string Name)
        {
            foreach (var c in commands)
                if (string.Equals(c.Value.Item3, Name, StringComparison.OrdinalIgnoreCase))
                    return c.Key;
            return 0;
        }
    }
}

namespace ValvaFen
{
    public partial class TechnologyUtilityClass
    {
        // Raises the technology page's requests, as the host does while a technology is edited:
        // the tools offered for a tool parameter, the types of cut and the cutter materials (each
        // answers the list after the add-ins), and the menu of a parameter (ClCode) or of the page
        // (-1) before it opens.
        public Array RaiseGetTools(object Page, int ClCode, Array Tools)
        {
            OnGetTools?.Invoke(Page, ClCode, ref Tools);
            return Tools;
        }

        public Array RaiseGetTypeOfCuts(object Page, Array TypeOfCuts)
        {
            OnGetTypeOfCuts?.Invoke(Page, ref TypeOfCuts);
            return TypeOfCuts;
        }

        public Array RaiseGetMaterials(object Page, Array Materials)
        {
            OnGetMaterials?.Invoke(Page, ref Materials);
            return Materials;
        }

        // The expression builder and debugger buttons of a parameter: answers the expression after
        // the add-ins.
        public string RaiseExpressionBuilder(int ClCode, string Expr)
        {
            OnExpressionBuilder?.Invoke(ClCode, ref Expr);
            return Expr;
        }

        public string RaiseExpressionDebug(int ClCode, string Expr)
        {
            OnExpressionDebug?.Invoke(ClCode, ref Expr);
            return Expr;
        }

        public void RaiseItemMenu(EspritMenus.Menu Menu, int ClCode)
        {
            if (ClCode < 0)
                OnPageMenu?.Invoke(Menu);
            else
                OnItemMenu?.Invoke(Menu, ClCode);
        }
    }
}
