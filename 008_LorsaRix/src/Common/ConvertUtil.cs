using System;
using System.Globalization;

namespace LorsaRix.Common
{
    public static class ConvertUtil
    {
        /// <summary>
        /// A date from a stored value: a DateTime passes through, text is read in the invariant
        /// culture ("2026-12-15"). Null or empty gives DateTime.MinValue.
        /// </summary>
        public static DateTime cDate(object value)
        {
            if (value is DateTime) return (DateTime)value;
            string strValue = Convert.ToString(value, CultureInfo.InvariantCulture);
            if (string.IsNullOrEmpty(strValue)) return DateTime.MinValue;
            return DateTime.Parse(strValue, CultureInfo.InvariantCulture);
        }

        /// <summary>
        /// An integer from a stored value; null or empty gives 0.
        /// </summary>
        public static int cInt(object value)
        {
            string strValue = Convert.ToString(value, CultureInfo.InvariantCulture);
            if (string.IsNullOrEmpty(strValue)) return 0;
            return Convert.ToInt32(value, CultureInfo.InvariantCulture);
        }
    }
}
