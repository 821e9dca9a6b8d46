/*
 * An observable column description with a key, a caption, a visibility flag and a data type. Each
 * setter calls NotifyPropertyChanged with the property name only when the value changes.
 */
using BRIVORIO.Wpf.Common;

namespace BRIVORIO.EdmDatabaseManager.Manager.Model.Factory
{
    class Column : ObservableObject,
                   IColumn
    {
        private string _key;
        private string _caption;
        private bool _visible;
        private DataType _dataType;

        /// <summary>
        /// Key and caption must not be null. If visible is false, the Visible setter sees no change
        /// and raises no notification.
        /// </summary>
        public Column(string key, string caption, bool visible, DataType dataType)
        {
            Key = key;
            Caption = caption;
            Visible = visible;
            DataType = dataType;
        }

        #region IColumn Members
        public string Key
        {
            get
            {
                return _key;
            }
            set
            {
                // A null key throws NullReferenceException because Equals is called on the
                // incoming value.
                if (!value.Equals(Key))
                {
                    _key = value;
                    NotifyPropertyChanged("Key");
                }
            }
        }

        public string Caption
        {
            get
            {
                return _caption;
            }
            set
            {
                // The same rule applies as for Key: a null caption throws.
                if (!value.Equals(Caption))
                {
                    _caption = value;
                    NotifyPropertyChanged("Caption");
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
                if (!value.Equals(Visible))
                {
                    _visible = value;
                    NotifyPropertyChanged("Visible");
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
                // Comparison uses the enum's Equals, so only a different DataType member triggers
                // the notification.
                if (!value.Equals(DataType))
                {
                    _dataType = value;
                    NotifyPropertyChanged("DataType");
                }
            }
        }
        #endregion IColumn Members
    }
}
