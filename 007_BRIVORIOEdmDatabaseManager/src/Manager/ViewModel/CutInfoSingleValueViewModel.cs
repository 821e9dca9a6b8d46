/*
 * Wraps one cut-info single value for display and editing. Visibility follows the manager's edit
 * mode first and the value's own flag second. The Value getter formats by the value's DataType,
 * like a grid cell: Integer values are shown as invariant integers, and Double values are
 * formatted with the manager's TrailingDigits, with "Error" shown on failure. The setter parses
 * input by the same type, always stores text, and raises a Value change notification afterwards so
 * the view re-reads the formatted result.
 */
using System;
using System.Globalization;
using System.Threading;
using BRIVORIO.EdmDatabaseManager.Manager.Model;
using BRIVORIO.LocalizationHelper;
using BRIVORIO.Wpf.Common;

namespace BRIVORIO.EdmDatabaseManager.Manager.ViewModel
{
    public class CutInfoSingleValueViewModel : ObservableObject
    {
        public CutInfoSingleValueViewModel(ICutInfoSingleValue cutInfoSingleValue, DbManagerViewModel dbManagerViewModel, bool canEdit)
        {
            IsEditMode = canEdit;
            CutInfoSingleValue = cutInfoSingleValue;
            DbManagerViewModel = dbManagerViewModel;
        }

        public ICutInfoSingleValue CutInfoSingleValue { get; set; }

        public DbManagerViewModel DbManagerViewModel { get; set; }

        /// <summary>
        /// Set from canEdit, but Visible consults the manager's IsEditMode rather than this
        /// property.
        /// </summary>
        public bool IsEditMode { get; set; }


        public bool Visible
        {
            get
            {
                // In edit mode every value is shown, so hidden ones can still be edited.
                if (DbManagerViewModel.IsEditMode)
                {
                    return true;
                }

                return CutInfoSingleValue.Visible;
            }
        }

        public string Caption
        {
            get { return CutInfoSingleValue.Caption; }
        }

        public string Value
        {
            get 
            {
                string retVal = CutInfoSingleValue.Value;
                switch (CutInfoSingleValue.DataType)
                {
                    case DataType.Integer:
                        retVal = Convert.ToInt32(CutInfoSingleValue.Value).ToString(CultureInfo.InvariantCulture);
                        break;
                    case DataType.Double:
                        try
                        {

                            // The stored value is already text, so it is passed straight to the
                            // formatter without any culture conversion.
                            var b = TextProcessor.GetFormattedNumber(CutInfoSingleValue.Value, DbManagerViewModel.TrailingDigits, Convert.ToChar("."), true, out retVal);

                            if (!b)
                            {
                                retVal = "Error";
                            }

                        }
                        catch (Exception)
                        {
                            retVal = "Error";
                        }
                        break;
                }
                return retVal; 
            }
            set
            {
                if (!value.Equals(Value))
                {
                    if (!value.Equals(Value))
                    {
                        switch (CutInfoSingleValue.DataType)
                        {
                            case DataType.Integer:
                                try
                                {
                                    // Integer input is stored as invariant text, so "007" becomes
                                    // "7". If the input does not parse, the current value is
                                    // rewritten and the exception rethrown, and the notification
                                    // below is never reached.
                                    CutInfoSingleValue.Value = Convert.ToInt32(value).ToString(CultureInfo.InvariantCulture);
                                }
                                catch (Exception)
                                {
                                    CutInfoSingleValue.Value = Convert.ToInt32(CutInfoSingleValue.Value).ToString(CultureInfo.InvariantCulture);
                                    throw; 
                                }
                                break;
                            case DataType.Double:
                                try
                                {
                                    // Parsed with the UI culture but turned back into text with
                                    // ToString(), which uses the thread's current culture.
                                    CutInfoSingleValue.Value = Convert.ToDouble(value, Thread.CurrentThread.CurrentUICulture).ToString();
                                }
                                catch (Exception)
                                {
                                    // A failed parse keeps the current value without throwing, so
                                    // execution still reaches the notification and the view shows
                                    // the old value again.
                                    CutInfoSingleValue.Value = Convert.ToDouble(CutInfoSingleValue.Value, Thread.CurrentThread.CurrentUICulture).ToString();
                                }
                                break;
                        }
                    }
                    // Raised after the store so the binding re-reads the normalized and formatted
                    // text rather than keeping what was typed.
                    NotifyPropertyChanged("Value");
                }
                
            }
        }
    }
}
