/*
 * Reverses a string by filling a char array from both ends toward the middle.
 */
namespace Eltelix.WebServices.CommonComponents.Utility
{
    public static class StringExtensions
    {
        public static string Reverse(this string input)
        {
            var strArr = new char[input.Length];
            // For "abc", i=0,j=2 writes 'c' and 'a', then i=1,j=1 writes 'b', giving "cba".
            for (int i = 0, j = strArr.Length - 1; i <= j; i++, j--)
            {
                strArr[i] = input[j];
                strArr[j] = input[i];
            }
            return new string(strArr);
        }
    }
}
