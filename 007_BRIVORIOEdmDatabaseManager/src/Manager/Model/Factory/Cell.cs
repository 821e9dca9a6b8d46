/*
 * A single observable table cell holding a key, a value and a column index. Each setter calls
 * NotifyPropertyChanged with the property name only when the stored value actually changes. The
 * exception is Value, which also notifies whenever null is assigned.
 */
using System;
using BRIVORIO.Wpf.Common;

namespace BRIVORIO.EdmDatabaseManager.Manager.Model.Factory
{
    public class Cell : ObservableObject,
                        ICell
    {
        private string _key;
        private object _value;
        private int _columnIndex;

        /// <summary>
        /// The key must not be null, because the Key setter calls Equals on the incoming value.
        /// </summary>
        public Cell(string key, object value, int columnIndex)
        {
            Key = key;
            Value = value;
            ColumnIndex = columnIndex;
        }

        #region ICell Members
        public string Key
        {
            get
            {
                return _key;
            }
            set
            {
                // A null key throws NullReferenceException here. On first assignment, Key is null,
                // so any non-null key counts as a change.
                if (!value.Equals(Key))
                {
                    _key = value;
                    NotifyPropertyChanged("Key");
                }
            }
        }

        public object Value
        {
            get
            {
                return _value;
            }
            set
            {
                // Assigning null always notifies, even when the value is already null.
                if (value == null)
                {
                    _value = null;
                    NotifyPropertyChanged("Value");
                }
                else
                {
                    // Uses the new value's Equals, so a boxed int 1 and a boxed double 1.0 count
                    // as different and the change is notified.
                    if (!value.Equals(Value))
                    {
                        _value = value;
                        NotifyPropertyChanged("Value");
                    }
                }
            }
        }

        public int ColumnIndex
        {
            get
            {
                return _columnIndex;
            }
            set
            {
                if (!value.Equals(ColumnIndex))
                {
                    _columnIndex = value;
                    NotifyPropertyChanged("ColumnIndex");
                }
            }
        }
        #endregion ICell Members
    }
}
