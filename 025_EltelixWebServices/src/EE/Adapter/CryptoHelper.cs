using System;
using System.Globalization;
using System.Text;

namespace Eltelix.WebServices.EE.Adapter
{
    internal static class CryptoHelper
    {
        /// <summary>
        /// Works on the specified characters plus leading characters and a simple index into key.
        /// </summary>
        /// <param name="text">Either hex or binary text to encode.</param>
        /// <param name="encrypt">True will encrypt the text, false will decrypt the text.</param>
        /// <param name="keyStream">Represents the seed. (A stream of passwords, changes with every encryption.)</param>
        /// <returns>Hex encoded, encrypted text.</returns>
        internal static string EnDeCryptEE(string text, bool encrypt, string keyStream)
        {
            string returnValue = string.Empty;
            if (text.Length > 0)
            {
                returnValue = text;
                if (encrypt)
                {
                    returnValue = SimpleCryptEE(text, "", keyStream);
                    returnValue = BinHexEE(ref returnValue);
                }
                else
                {
                    returnValue = HexBinEE(ref returnValue);
                    returnValue = SimpleCryptEE("", returnValue, keyStream);
                }
            }
            return returnValue;
        }

        /// <summary>
        /// Creates hex encoded text from binary text
        /// </summary>
        /// <param name="bin">The text to encode.</param>
        /// <returns>binary 00 hexed value</returns>
        private static string BinHexEE(ref string bin)
        {
            string returnValue = string.Empty;
            byte[] binHexBytes = Encoding.ASCII.GetBytes(bin);
            for (int i = 0; i < binHexBytes.Length; i++)
            {
                returnValue += "00" + binHexBytes[i].ToString("X");
            }
            return returnValue;
        }

        private static string HexBinEE(ref string hex)
        {
            string returnValue = string.Empty;
            for(int i = 0; i < hex.Length; i+=2)
            {
                returnValue += (char)int.Parse(hex.Substring(i, hex.Length == 1 ? 1 : 2), NumberStyles.HexNumber);
            }
            return returnValue;
        }

        private static string SimpleCryptEE(string plainText, string cipherText, string key)
        {
            string returnValue = string.Empty;
            bool plain = false;
            string thisText;
            if (plainText.Length != 0)
            {
                plain = true;
                thisText = plainText;
            }
            else
            {
                thisText = cipherText;
            }
            byte lhash = 52;
            int count = 0;
            int hashLen = key.Length;
            byte[] passwords = new Byte[255];
            passwords = Encoding.ASCII.GetBytes(key);
            byte[] thisTextBytes = Encoding.ASCII.GetBytes(thisText);
            for (int i = 0; i < thisTextBytes.Length; i++)
            {
                Byte thisByte = thisTextBytes[i];
                int modHash = (int)Math.Round((((i + 1) / 5.0) % 255), MidpointRounding.AwayFromZero);
                int newByte = thisByte ^ passwords[count] ^ lhash ^ modHash;
                returnValue += (char)newByte;
                lhash = plain ? thisByte : (byte)newByte;
                count++;
                count = count >= hashLen ? 0 : count;
            }
            return returnValue;
        }
    }
}
