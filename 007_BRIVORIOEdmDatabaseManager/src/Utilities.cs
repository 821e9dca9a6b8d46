/*
 * Static helpers for the manager. They flatten an exception chain into a message, strip invalid
 * file-name characters, show WPF message boxes under one product title, and test whether a value
 * can be read as a number.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace BRIVORIO.EdmDatabaseManager
{
    public class Utilities
    {
        #region Error Handling

        private const string ProductName = "Edm Database Manager";
        /// <summary>
        /// Walks the InnerException chain from outer to inner. Example: the chain [path, reader,
        /// query, provider] returns the query and provider messages separated by a blank line. A
        /// single exception returns its own message, and null returns "".
        /// </summary>
        internal static string GetExceptionString(Exception ex)
        {
            List<string> exceptionStrings = new List<string>();

            //collect exceptions
            for (Exception localException = ex; localException != null; localException = localException.InnerException)
                exceptionStrings.Add(localException.Message);

            if (exceptionStrings.Count >= 2)
            {
                //show inner exception (most likely database provider failure) and exception besides
                return exceptionStrings[exceptionStrings.Count - 2] + Environment.NewLine + Environment.NewLine + exceptionStrings[exceptionStrings.Count - 1];
            }
            //return exception message, if there is no inner exception
            if (exceptionStrings.Count == 1)
            {
                return exceptionStrings[0];
            }

            return "";
        }
        #endregion Error Handling

        internal static string GetValidFileName(string name)
        {
            char[] invalidChars = System.IO.Path.GetInvalidFileNameChars();

            // Removes every character that Path.GetInvalidFileNameChars lists for the current
            // platform. For example, "a/b:c" becomes "abc" on Windows. A null name throws.
            char[] array = name.Where(x => !invalidChars.Contains(x)).ToArray();
            return new string(array);
        }

        internal static void ShowError(string msg)
        {
            // All three dialogs use ProductName as the caption. They differ only in buttons and
            // icon.
            System.Windows.MessageBox.Show(msg, ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Hand);
        }

        internal static void ShowInformation(string msg)
        {
            System.Windows.MessageBox.Show(msg, ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Asterisk);
        }

        internal static System.Windows.MessageBoxResult ShowYesNoQuestion(string msg)
        {
            return System.Windows.MessageBox.Show(msg, ProductName, System.Windows.MessageBoxButton.YesNo, System.Windows.MessageBoxImage.Question);
        }

        /// <summary>
        /// Numeric types and bool return true at once, and null or DateTime return false. Anything
        /// else is formatted as text and parsed with Double.Parse under the current culture. For
        /// example, "12.5" gives true, "abc" gives false, and "1,5" depends on the culture's
        /// decimal separator.
        /// </summary>
        public static bool IsNumeric(object expression) //can also get it from microsoft.visualbasic in desktop applications
        {
            if (expression == null || expression is DateTime) return false;
            if (expression is Int16 || expression is Int32 || expression is Int64 || expression is decimal || expression is Single || expression is Double || expression is Boolean) return true;
            try
            {
                if (expression is string)
                    Double.Parse(expression as string);
                else
                    Double.Parse(expression.ToString());
                return true;
            }
            catch { } // just dismiss errors but return false
            return false;
        }
    }
}
