// Stand-in for the CAM host's custom properties (EspritProperties): the named values that the
// document and its objects carry, with the reserved ones named by their enumeration, and the list
// properties with their items.
using System;
using System.Collections;
using System.Collections.Generic;
using EspritConstants;

namespace EspritProperties
{
    public partial class CustomPropertyClass : CustomProperty
    {
        public CustomPropertyClass(CustomProperties parent, string name, string caption, espPropertyType type, object value)
        {
            Parent = parent;
            Name = name;
            Caption = caption;
            Type = type;
            Value = value;
            Visible = true;
        }

        public string Name { get; }
        public string Caption { get; set; }
        public object Value
        {
            get => value;
            set
            {
                bool changed = !Equals(this.value, value);
                this.value = value;
                if (changed)
                    OnValueChanged?.Invoke(this);
            }
        }
        private object value;
        public event CustomPropertyEvents_OnValueChangedEventHandler OnValueChanged;
        public espPropertyType Type { get; }
        public bool Visible { get; set; }
        public CustomPropertyList List { get; set; }
        public object Parent { get; internal set; }

        public CustomProperty Copy()
        {
            return new CustomPropertyClass(null, Name, Caption, Type, Value) { Visible = Visible, List = List };
        }
    }

    // The custom properties of an object, by name (case ignored) or position from 1.
    public partial class CustomPropertiesClass : CamHost.HostCollection<CustomProperty>, CustomProperties
    {
        public CustomProperty this[object Index] => Get(Index);

        protected override bool Matches(CustomProperty item, string key)
        {
            return string.Equals(item.Name, key, StringComparison.OrdinalIgnoreCase);
        }

        public CustomProperty Add(string Name, string Caption, espPropertyType Type, object Value)
        {
            if (Find(Name) >= 0)
                base.Remove(Name);
            return AddItem(new CustomPropertyClass(this, Name, Caption, Type, Value));
        }

        public void AddProperty(CustomProperty Property)
        {
            if (Property is CustomPropertyClass c)
                c.Parent = this;
            if (Find(Property.Name) >= 0)
                base.Remove(Property.Name);
            AddItem(Property);
        }

        public CustomProperty AddPropertyList(string Name, string Caption, CustomPropertyList List, object Value)
        {
            var p = Add(Name, Caption, espPropertyType.espString, Value);
            p.List = List;
            return p;
        }

        public object ValueByNameDefault(string Name, object vDefault)
        {
            int i = Find(Name);
            return i < 0 ? vDefault : Items[i].Value;
        }

        public string NameByEnumeration(espReservedCustomPropertyType eType)
        {
            return eType.ToString();
        }

        public espReservedCustomPropertyType EnumerationByName(string Name)
        {
            return (espReservedCustomPropertyType)Enum.Parse(typeof(espReservedCustomPropertyType), Name, true);
        }

        public CustomProperty AddByEnumeration(espReservedCustomPropertyType eType)
        {
            return ItemByEnumeration(eType) ?? Add(eType.ToString(), eType.ToString(), espPropertyType.espString, "");
        }

        public CustomProperty AssignByEnumeration(espReservedCustomPropertyType eType, object Value)
        {
            var p = AddByEnumeration(eType);
            p.Value = Value;
            return p;
        }

        public CustomProperty ItemByEnumeration(espReservedCustomPropertyType eType)
        {
            int i = Find(eType.ToString());
            return i < 0 ? null : Items[i];
        }

        public object ValueByEnumeration(espReservedCustomPropertyType eType)
        {
            var p = ItemByEnumeration(eType);
            if (p == null)
                throw new ArgumentException("No custom property " + eType + ".");
            return p.Value;
        }

        public object ValueByEnumerationDefault(espReservedCustomPropertyType eType, object vDefault)
        {
            return ItemByEnumeration(eType)?.Value ?? vDefault;
        }

        public void RemoveByEnumeration(espReservedCustomPropertyType eType)
        {
            int i = Find(eType.ToString());
            if (i >= 0)
                Items.RemoveAt(i);
        }
    }

    // The choices of a list property.
    public partial class CustomPropertyListClass : CamHost.HostCollection<CustomPropertyListItem>, CustomPropertyList
    {
        public CustomPropertyListItem this[object Index] => Get(Index);

        public void Add(CustomPropertyListItem ListItem)
        {
            AddItem(ListItem);
        }

        public void Remove(int Index)
        {
            base.Remove(Index);
        }

        public new bool Contains(object Value)
        {
            return IndexOf(Value) > 0;
        }

        // The position (from 1) of the item with that value, 0 when none has it.
        public new int IndexOf(object Value)
        {
            for (int i = 0; i < Items.Count; i++)
                if (Equals(Items[i].Value, Value) || Convert.ToString(Items[i].Value) == Convert.ToString(Value))
                    return i + 1;
            return 0;
        }
    }

    public partial class CustomPropertyListItemClass : CustomPropertyListItem
    {
        public object Value { get; set; }
        public string Caption { get; set; }
        public int ForeColor { get; set; }
        public int BackColor { get; set; }
    }
}
