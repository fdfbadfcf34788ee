/*
 * Static helpers shared by the listeners. ParseString, ParseLong and ParseBoolean each pull one
 * named value out of a free-form initialization string with a case-insensitive regular expression,
 * and fall back to a default when the name is not found.
 */
using System;
using System.Text;
using System.Text.RegularExpressions;

namespace ComponentSpace.TraceListeners
{
	class TraceListeners
	{
		public static void ShowNagDialog()
		{
		}

        /// <summary>
        /// Matches name=, then a single or double quote, and returns everything up to the next
        /// quote of either kind. For directoryName in directoryName='logs' filePrefix='app' it
        /// returns logs; the first occurrence wins.
        /// </summary>
        public static string ParseString(string initializeData, string name, string defaultValue)
        {
            StringBuilder parseStringStringBuilder = new StringBuilder();
            
            parseStringStringBuilder.AppendFormat(@"(?<={0}=['""])[^'""]*", name);

            Regex valueRegex = new Regex(parseStringStringBuilder.ToString(), RegexOptions.IgnoreCase);
            Match valueMatch = valueRegex.Match(initializeData);

            if (!valueMatch.Success)
            {
                return defaultValue;
            }

            return valueMatch.Value;
        }

        /// <summary>
        /// Returns the digits right after name=. If name= is followed by no digit, the match is
        /// empty and Int64.Parse throws FormatException; too many digits throw OverflowException.
        /// </summary>
        public static long ParseLong(string initializeData, string name, long defaultValue)
        {
            StringBuilder parseLongStringBuilder = new StringBuilder();
            
            parseLongStringBuilder.AppendFormat(@"(?<={0}=)\d*", name);

            Regex valueRegex = new Regex(parseLongStringBuilder.ToString(), RegexOptions.IgnoreCase);
            Match valueMatch = valueRegex.Match(initializeData);

            if (valueMatch.Success)
            {
                return Int64.Parse(valueMatch.Value);
            }
            else
            {
                return defaultValue;
            }
        }

        /// <summary>
        /// Takes the word after name=; Boolean.Parse accepts true or false in any case and throws
        /// for anything else, including an empty word.
        /// </summary>
        public static bool ParseBoolean(string initializeData, string name, bool defaultValue)
        {
            StringBuilder parseBooleanStringBuilder = new StringBuilder();
            
            parseBooleanStringBuilder.AppendFormat(@"(?<={0}=)\w*", name);

            Regex valueRegex = new Regex(parseBooleanStringBuilder.ToString(), RegexOptions.IgnoreCase);
            Match valueMatch = valueRegex.Match(initializeData);

            if (valueMatch.Success)
            {
                return Boolean.Parse(valueMatch.Value);
            }
            else
            {
                return defaultValue;
            }
        }
    }
}
