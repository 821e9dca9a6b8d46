/*
 * Bindable tree node holding a value, display name, header, header caption, child items and
 * optional cut data for the manager's views. Each setter stores the value and raises
 * NotifyPropertyChanged only when it differs from the current one, so bound views refresh only on
 * real changes. The children collection is created on first access.
 */
using System;
using System.Collections.ObjectModel;
using BRIVORIO.Wpf.Common;

namespace BRIVORIO.EdmDatabaseManager.Manager.Model.Factory {
	internal class ListItem: ObservableObject, IListItem {
		private string _header;
		private string _value;
		private string _headerCaption;
        private string _displayName;
		private ObservableCollection<IListItem> _listItems;
		private ICutData _cutData;

	    /// <summary>
	    /// Each assignment here goes through its setter and so raises a change notification; since
	    /// the fields start as null, every non-null argument is stored.
	    /// </summary>
	    public ListItem(string value, string displayName, string header, string headerCaption) {
	        this.Value = value;
	        this.DisplayName = displayName;
	        this.HeaderCaption = headerCaption;
	        this.Header = header;
	    }

	    public ListItem() {
			
		}
		public string Header {
			get {
				return _header;
			}
			set {
				if (!value.Equals(this.Header)) {
					_header = value;
					NotifyPropertyChanged("Header");
				}
			}
		}
		public string Value {
			get {
				return _value;
			}
			set {
				if (!value.Equals(this.Value)) {
					_value = value;
					NotifyPropertyChanged("Value");
				}
			}
		}
		public string HeaderCaption {
			get {
				return _headerCaption;
			}
			set {
				if (!value.Equals(this.HeaderCaption)) {
					_headerCaption = value;
					NotifyPropertyChanged("HeaderCaption");
				}
			}
		}
        public string DisplayName {
            get {
                return _displayName;
            }
            set {
                if (!value.Equals(DisplayName)) {
                    _displayName = value;
                    NotifyPropertyChanged("DisplayName");
                }
            }
        }
        public ObservableCollection<IListItem> ListItems {
			get {
				return _listItems ?? (_listItems = new ObservableCollection<IListItem>());
			}
			set {
				if (!value.Equals(this.ListItems)) {
					_listItems = value;
					NotifyPropertyChanged("ListItems");
				}
			}
		}
		public ICutData CutData {
			get {
				return _cutData;
			}
			set {
				// A null value cannot be compared with Equals, so clearing is handled on its own
				// branch and always notifies, even when CutData was already null.
				if (value == null) {
					_cutData = null;
					NotifyPropertyChanged("CutData");
				}
				else {
					if (!value.Equals(this.CutData)) {
						_cutData = value;
						NotifyPropertyChanged("CutData");
					}
				}
			}
		}
	}
}
