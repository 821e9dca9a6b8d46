/*
 * Holds a bindable pairing of a string key with an arbitrary object value. The setters raise a
 * change notification only when the stored value really changes.
 */
using System;
using System.Collections.Generic;
using System.Windows;


namespace BRIVORIO.EdmDatabaseManager.Manager.Model.Factory
{
    internal class KeyValuePair : BRIVORIO.Wpf.Common.ObservableObject , IKeyValuePair
    {
        private string _key;
        private object _value;

        internal KeyValuePair(string key, object value)
        {
            Key = key;
            Value = value;
        }

        public string Key
        {
            get { return _key; }
            set
            {
                if (!value.Equals(Key))
                {
                    _key = value;
                    this.NotifyPropertyChanged("Key");
                }
            }
        }

        public object Value
        {
            get { return _value; }
            set
            {
                // Null is handled first because Equals cannot be called on a null value. A null is
                // always stored and announced, even when the value is already null.
                if (value == null)
                {
                    _value = null;
                    this.NotifyPropertyChanged("Value");
                    return;
                }
                if (!value.Equals(Value))
                {
                    _value = value;
                    this.NotifyPropertyChanged("Value");
                }
            }
        }
    }
}
