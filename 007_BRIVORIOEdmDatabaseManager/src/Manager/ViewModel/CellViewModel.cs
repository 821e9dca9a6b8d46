/*
 * Shows one grid cell's value as text, formatted by the data type of the cell's column in the
 * parent cut data table. Integer columns are shown as invariant integers. Double columns go
 * through TextProcessor.GetFormattedNumber with the manager's TrailingDigits and "." as the
 * separator, and any failure shows "Error". Other column types return the stored value only when
 * it is a string. The setter parses the edited text back according to the same column type.
 */
using System;
using System.Globalization;
using System.Threading;
using BRIVORIO.EdmDatabaseManager.Manager.Model;
using BRIVORIO.LocalizationHelper;

namespace BRIVORIO.EdmDatabaseManager.Manager.ViewModel
{
    public class CellViewModel
    {
        public CellViewModel(ICell cell, CutDataViewModel cutDataViewModel)
        {
            CutDataViewModel = cutDataViewModel;
            Cell = cell;
        } 

        public ICell Cell { get; set; }

        public CutDataViewModel CutDataViewModel { get; set; }

        public string Value
        {
            get 
            {
                // Becomes null when the stored value is not a string, and that null is returned
                // for columns that are neither Integer nor Double.
                string retVal = Cell.Value as string;
                switch (CutDataViewModel.CutData.CutDataTable.Columns[Cell.ColumnIndex].DataType)
                {
                    case DataType.Integer:
                        // Convert.ToInt32 rounds a stored number, so 3.7 is shown as "4", while a
                        // null value is shown as "0".
                        retVal = Convert.ToInt32(Cell.Value).ToString(CultureInfo.InvariantCulture);
                        break;
                    case DataType.Double:
                        try
                        {

                            // A value that is not a string is converted to invariant text first.
                            // The catch turns any formatting failure into "Error".
                            var b = TextProcessor.GetFormattedNumber(Convert.ToString(Cell.Value, CultureInfo.InvariantCulture), CutDataViewModel.DbManagerViewModel.TrailingDigits, Convert.ToChar("."), true, out retVal);

                            if (!b)
                            {
                                retVal = "Error";
                            }
                            
                        }
                        catch (Exception)
                        {
                            retVal = "Error" ;
                        }
                        break;
                }
                return retVal; 
            }
            set
            {
                // Compares the new text with the formatted display text, so retyping exactly what
                // is shown changes nothing; a null value throws.
                if(!value.Equals(Value))
                {
                    switch (CutDataViewModel.CutData.CutDataTable.Columns[Cell.ColumnIndex].DataType)
                    {
                        case DataType.Integer:
                            try
                            {
                                // Integer cells store invariant text. If the input does not parse,
                                // the current value is written back in normalized form and the
                                // exception is rethrown so the caller sees the rejection.
                                Cell.Value = Convert.ToInt32(value).ToString(CultureInfo.InvariantCulture);
                            }
                            catch (Exception)
                            {
                                Cell.Value = Convert.ToInt32(Cell.Value).ToString(CultureInfo.InvariantCulture);
                                throw; 
                            }
                            break;
                        case DataType.Double:
                            try
                            {
                                // Double cells are parsed with the UI culture and stored as a
                                // double rather than text; for example, "2,5" becomes 2.5 under a
                                // culture that uses a comma as its decimal separator.
                                Cell.Value = Convert.ToDouble(value, Thread.CurrentThread.CurrentUICulture);
                            }
                            catch (Exception)
                            {
                                // A failed parse is swallowed and the current value is written
                                // back, so the old number stays.
                                Cell.Value = Convert.ToDouble(Cell.Value, Thread.CurrentThread.CurrentUICulture);
                            }
                            break;
                    }
                }
            }
        }
    }
}
