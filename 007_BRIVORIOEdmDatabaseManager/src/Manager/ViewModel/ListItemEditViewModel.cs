/*
 * Edit model for one list entry. It tracks the current and original text, a checked flag, and a
 * two-step rename. RenameCmd calls Rename, which copies Value into CachedName and sets InRename.
 * The view edits CachedName and then writes RenameCompleted to end the rename. A non-empty
 * CachedName is copied into Value only when true is written. Every change raises
 * NotifyPropertyChanged so bindings refresh.
 */
using System;
using BRIVORIO.Wpf.Commands;
using BRIVORIO.Wpf.Common;

 
namespace BRIVORIO.EdmDatabaseManager.Manager.ViewModel
{
    public class ListItemEditViewModel : ObservableObject
    {
        #region Private members

        /// <summary>
        /// When true, each change to Value also overwrites OriginalValue, so a new item never
        /// differs from its original.
        /// </summary>
        private bool _isNewItem;
        private string _originalValue;
        private string _value;
        private bool _checked;
        private DelegateCommand _renameCmd;
        private bool _inRename;
        private string _cachedName;

        #endregion
    
        public ListItemEditViewModel(string value) 
        {
            // IsNewItem is still false here, so setting Value does not touch OriginalValue. Both
            // start equal to the given text.
            OriginalValue = value;
            Value = value;
            Checked = false;
        }


        #region Properties

        public bool IsNewItem
        {
            get { return _isNewItem; }
            set
            {
                if (!value.Equals(IsNewItem))
                {
                    _isNewItem = value;
                    NotifyPropertyChanged("IsNewItem");
                }
            }
        }

        public string OriginalValue
        {
            get { return _originalValue; }
            set
            {
                // value.Equals is called on the incoming string, so assigning null throws
                // NullReferenceException. The same applies to Value, including in the constructor.
                if (!value.Equals(OriginalValue))
                {
                    _originalValue = value;
                    NotifyPropertyChanged("OriginalValue");                   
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
                    NotifyPropertyChanged("Value");
                    if (IsNewItem)
                        OriginalValue = value;
                }
            }
        }

        public bool Checked
        {
            get { return _checked; }
            set
            {
                if (!value.Equals(Checked))
                {
                    _checked = value;
                    NotifyPropertyChanged("Checked");
                }
            }
        }

        public DelegateCommand RenameCmd
        {
            // Created on first access. RenameCanExecute always returns true, so the command is
            // always enabled.
            get { return _renameCmd ?? (_renameCmd = new DelegateCommand(Rename, RenameCanExecute)); }
            set { _renameCmd = value; }
        }

        public void Rename() 
        {
            CachedName = Value;
            InRename = true;
        }

        public string CachedName 
        {
            get { return _cachedName; }
            // Raises a change notification even when the value is the same.
            set
            {
                _cachedName = value;
                NotifyPropertyChanged("CachedName");
            }
        }

        public bool InRename
        {
            get { return _inRename; }
            set
            {
                _inRename = value;
                NotifyPropertyChanged("InRename");
            }
        }

        public bool RenameCompleted
        {
            // Always reads false, so a binding sees a fresh false after each write.
            get { return false; }
            set
            {
                InRename = false;
                // For example, Value "A", then Rename gives CachedName "A". The user types "B",
                // and writing true sets Value to "B". Writing false, or leaving CachedName empty,
                // keeps "A".
                if (value && CachedName != "")
                    Value = CachedName;
            }
        }

        public bool RenameCanExecute()
        {
            return true;
        }

        #endregion
    }

}
