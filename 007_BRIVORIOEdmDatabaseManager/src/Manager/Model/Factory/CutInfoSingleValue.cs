/*
 * Holds one bindable cut-information entry made of a key, a caption, a string value, a data type
 * and a visibility flag. Each setter stores the new value and raises a change notification only
 * when the value differs from the current one, so bound views refresh only on real changes. The
 * constructor assigns through these same setters, so a new instance announces each field that
 * differs from its default.
 */
using System;
using System.Windows;


namespace BRIVORIO.EdmDatabaseManager.Manager.Model.Factory
{
    internal class CutInfoSingleValue : BRIVORIO.Wpf.Common.ObservableObject, ICutInfoSingleValue
    {
        private string _key;
        private string _caption;
        private bool _visible;
        private string _value;
        private DataType _dataType;

        /// <summary>
        /// Assigns through the property setters rather than the fields, so each of the change
        /// checks below also runs during construction.
        /// </summary>
        public CutInfoSingleValue(string key, string caption, string value, DataType dataType, bool visible)
        {
            Key = key;
            Caption = caption;
            Value = value;
            Visible = visible;
            DataType = dataType;
        }

        public string Key
        {
            get { return _key; }
            set
            {
                // Equals is called on the incoming value, so it must not be null. On the first
                // assignment `_key` is still null, Equals returns false, and the key is stored.
                if (!value.Equals(Key))
                {
                    _key = value;
                    this.NotifyPropertyChanged("Key");
                }
            }
        }

        public string Caption
        {
            get { return _caption; }
            set
            {
                if (!value.Equals(Caption))
                {
                    _caption = value;
                    this.NotifyPropertyChanged("Caption");
                }
            }
        }

        public bool Visible
        {
            get { return _visible; }
            set
            {
                // The backing field starts as false. If the constructor passes `visible` as false,
                // nothing is stored and no notification is raised, and the result is the same.
                if (!value.Equals(Visible))
                {
                    _visible = value;
                    this.NotifyPropertyChanged("Visible");
                }
            }
        }

        public string Value
        {
            get { return _value; }
            set
            {
                if (!value.Equals(Value))
                {
                    _value = value;
                    this.NotifyPropertyChanged("Value");
                }
            }
        }

        public DataType DataType
        {
            get { return _dataType; }
            set
            {
                if (!value.Equals(DataType))
                {
                    _dataType = value;
                    this.NotifyPropertyChanged("DataType");
                }
            }
        }
    }
}
