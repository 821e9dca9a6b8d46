/*
 * Holds a cut info definition's key, data type and visibility as observable properties. Each
 * setter raises a change notification only when the new value differs from the current one.
 */
using BRIVORIO.Wpf.Common;

namespace BRIVORIO.EdmDatabaseManager.Manager.Model.Factory
{

    internal class CutInfoDefinition:ObservableObject, ICutInfoDefiniiton
    {
        string _key;
        DataType _dataType;
        bool _visible;
        
        internal CutInfoDefinition(string key, DataType dataType, bool visible)
        {
            // Assigning through the setters means construction already raises notifications for
            // every value that differs from its default.
            Key = key;
            Visible = visible;
            DataType = dataType;
        }

        public string Key
        {
            get
            {
                return _key;
            }
            set
            {
                // Calls Equals on the incoming value, so a null key throws a
                // NullReferenceException. The first non-null key always differs from the initial
                // null and is stored.
                if (!value.Equals(Key))
                {
                    _key = value;
                    NotifyPropertyChanged("Key");
                }
            }
        }

        public DataType DataType
        {
            get
            {
                return _dataType;
            }
            set
            {
                if (!value.Equals(DataType))
                {
                    _dataType = value;
                    NotifyPropertyChanged("DataType");
                }
            }
        }

        public bool Visible
        {
            get
            {
                return _visible;
            }
            set
            {
                // The field starts out false, so constructing with visible false raises no
                // notification.
                if (!value.Equals(Visible))
                {
                    _visible = value;
                    NotifyPropertyChanged("Visible");
                }
            }
        }
    }
}
