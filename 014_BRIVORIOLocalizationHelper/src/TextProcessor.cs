using System;
using System.Collections;
using System.Globalization;

namespace BRIVORIO.LocalizationHelper
{
    public static class TextProcessor
    {
        #region public methods

        /// <summary>
        /// The check is character-based: "1.2.3" or "--5" pass, so callers still parse and handle
        /// failure.
        /// </summary>
        public static bool StringIsDouble(string input, char decimalSeperator, bool allowNegative)
        {
            return StringIsNumeric(input, decimalSeperator, allowNegative, false);
        }

        public static bool StringIsInteger(string input, bool allowNegative)
        {
            // With integerOnly true the separator is never added, so the "." given here has no
            // effect.
            return StringIsNumeric(input, Convert.ToChar("."), allowNegative, true);
        }

        private static bool StringIsNumeric(string input, char decimalSeperator, bool allowNegative, bool integerOnly)
        {
            // Trim first
            input = input.Trim();

            // Keys are the character codes, for example 48 to 57 for '0' to '9', and lookup is by
            // code.
            Hashtable numericChars = new Hashtable();

            // Empty strings dont count
            if (string.IsNullOrEmpty(input))
            {
                return false;
            }

            // Add the numbers
            for (int i = 48; i <= 57; i++)
            {
                numericChars.Add(i, (char)i);
            }

            if (!integerOnly)
            {
                // Add the decimal character (single decimal only, sorry ppl in germany!)
                numericChars.Add((int)decimalSeperator, decimalSeperator);
            }

            // Add the minus sign if required
            if (allowNegative)
            {
                numericChars.Add(0x2D, '-');
            }

            // Parse the input
            foreach (char c in input)
            {
                if (!numericChars.ContainsKey((int)c))
                {
                    return false;
                }
            }

            return true;
        }

        public static double GetNumericValue(string input, char decimalSeperator)
        {
            double doubleValue = 0;
            try
            {
                // Starting from the neutral "en" culture keeps grouping and sign symbols fixed, so
                // only the separator varies.
                CultureInfo cultureInfo = new CultureInfo("en");

                // Make sure to return a number with the same symbol as the 
                // decimalSeperator char.
                cultureInfo.NumberFormat.NumberDecimalSeparator = decimalSeperator.ToString(CultureInfo.InvariantCulture);

                // Use the CultureInfo to do the parsing, as the supplied string isnt guaranteed
                // to use the culture
                doubleValue = double.Parse(input, cultureInfo.NumberFormat);
            }
            catch
            {
                // Unparseable, empty, overflowing or null input gives 0, so a failed parse cannot
                // be told from a real 0.
                doubleValue = 0;
            }
            return doubleValue;
        }

        public static CultureInfo GetNumericCultureInfo(int trailingDigits, char decimalSeperator)
        {
            CultureInfo cultureInfo = new CultureInfo("en");
            cultureInfo.NumberFormat.NumberDecimalDigits = trailingDigits;
            cultureInfo.NumberFormat.NumberDecimalSeparator = decimalSeperator.ToString(CultureInfo.InvariantCulture);
            return cultureInfo;
        }

        public static bool GetFormattedNumber(double input, int trailingDigits, char decimalSeperator, bool allowNegative, out string output)
        {
            bool returnIncorrectOutput = false;
            output = "";

            // Handle the case where we're so close to 0 that it doesnt matter.
            if (input < 0 && (Math.Abs(input - 0)) < 0.000005)
            {
                input = 0;
            }

            if (trailingDigits == 0)
            {
                try
                {
                    // The cast truncates toward zero: 2.9 gives "2" and -2.9 gives "-2".
                    int i = (int)input;
                    output = i.ToString(CultureInfo.InvariantCulture);
                }
                catch
                {
                    returnIncorrectOutput = true;
                }
            }
            else
            {
                try
                {
                    CultureInfo cultureInfo = TextProcessor.GetNumericCultureInfo(trailingDigits, decimalSeperator);

                    // "F" uses NumberDecimalDigits from the culture, so 3.14159 with two digits
                    // and ',' gives "3,14".
                    string s = input.ToString("F", cultureInfo);

                    output = s;
                    returnIncorrectOutput = false;
                }
                catch
                {
                    returnIncorrectOutput = true;
                }
            }

            // See if something went wrong or the incoming fails some other validation
            if (true == returnIncorrectOutput)
            {
                if (trailingDigits == 0)
                {
                    output = (0).ToString(CultureInfo.InvariantCulture);
                }
                else
                {
                    CultureInfo cultureInfo = TextProcessor.GetNumericCultureInfo(trailingDigits, decimalSeperator);
                    output = (0.0).ToString("F", cultureInfo);
                }
            }

            // Return true if it was a successful conversion
            return !returnIncorrectOutput;
        }

        public static bool GetFormattedNumber(string input, int trailingDigits, char decimalSeperator, bool allowNegative, out string output)
        {
            bool returnIncorrectOutput = false;
            output = "";

            // Check the input string is a valid number first
            if (true == string.IsNullOrEmpty(input))
            {
                // Empty input is rejected here, while whitespace only is rejected by the character
                // check after trimming.
                returnIncorrectOutput = true;
            }

            if (false == returnIncorrectOutput)
            {
                if (trailingDigits == 0)
                {
                    // Check to see if its integer or not
                    if (StringIsInteger(input, allowNegative))
                    {
                        try
                        {
                            // int.Parse uses the current culture; a value beyond int range throws
                            // and falls to the zero output.
                            int i = int.Parse(input);
                            output = i.ToString(CultureInfo.InvariantCulture);
                        }
                        catch
                        {
                            returnIncorrectOutput = true;
                        }
                    }
                    else
                    {
                        returnIncorrectOutput = true;
                    }
                }
                else
                {
                    if (StringIsDouble(input, decimalSeperator, allowNegative))
                    {
                        try
                        {
                            CultureInfo cultureInfo = TextProcessor.GetNumericCultureInfo(trailingDigits, decimalSeperator);

                            // Use the CultureInfo to do the parsing, as the supplied string isnt guaranteed
                            // to use the culture
                            double d = double.Parse(input, cultureInfo.NumberFormat);

                            // Handle the case where we're so close to 0 that it doesnt matter.
                            if (d < 0 && (Math.Abs(d - 0)) < 0.000005)
                            {
                                d = 0;
                            }

                            string s = d.ToString("F", cultureInfo);

                            output = s;
                        }
                        catch
                        {
                            returnIncorrectOutput = true;
                        }
                    }
                    else
                    {
                        returnIncorrectOutput = true;
                    }
                }
            }

            // See if something went wrong or the incoming fails some other validation
            if (true == returnIncorrectOutput)
            {
                if (trailingDigits == 0)
                {
                    output = (0).ToString(CultureInfo.InvariantCulture);
                }
                else
                {
                    CultureInfo cultureInfo = TextProcessor.GetNumericCultureInfo(trailingDigits, decimalSeperator);
                    output = (0.0).ToString("F", cultureInfo);
                }
            }

            // Return true if it was a successful conversion
            return !returnIncorrectOutput;
        }

        #endregion public methods
    }
}
