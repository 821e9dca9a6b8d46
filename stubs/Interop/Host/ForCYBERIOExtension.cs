// Stand-in for the CAM host's custom properties and technology utility, what the knowledge-base
// extension (058) needs: a property holds properties of its own (the knowledge-base property of a
// feature holds its feature type and keys), the parents of a property lead up to the object whose
// properties they are, and the technology utility hands out the host's rule engine (UTechno).
using System;
using System.Collections.Generic;
using EspritConstants;

namespace EspritProperties
{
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
