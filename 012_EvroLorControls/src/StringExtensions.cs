using System;
using System.Text;

namespace EvroLor.Controls
{
    internal static class StringExtensions
    {
        /// <summary>
        /// Breaks the text into lines of at most width characters at the spaces; a longer word
        /// stands on a line of its own.
        /// </summary>
        public static string Wrap(this string text, int width)
        {
            var result = new StringBuilder();
            int lineLength = 0;
            foreach (string word in text.Split(' '))
            {
                if (lineLength > 0 && lineLength + 1 + word.Length > width)
                {
                    result.Append(Environment.NewLine);
                    lineLength = 0;
                }
                else if (lineLength > 0)
                {
                    result.Append(' ');
                    lineLength++;
                }
                result.Append(word);
                lineLength += word.Length;
            }
            return result.ToString();
        }
    }
}
