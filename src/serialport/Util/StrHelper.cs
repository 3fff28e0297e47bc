using System;
using System.Text;

namespace serialport.Util
{
    /// <summary>
    /// 字符串处理
    /// </summary>
    public class StrHelper
    {
        /// <summary>
        /// Bytes to upper-case hex text with nothing between the bytes.
        /// </summary>
        public static string ByteToString(byte[] bytes)
        {
            return BitConverter.ToString(bytes).Replace("-", "");
        }

        /// <summary>
        /// Hex text to bytes.
        /// </summary>
        public static byte[] StringToByte(string hexString)
        {
            return TypeConvert.HexStringToByte(hexString);
        }

        /// <summary>
        /// The string reversed, character by character.
        /// </summary>
        public static string ReverseAll(string str)
        {
            char[] chars = str.ToCharArray();
            Array.Reverse(chars);
            return new string(chars);
        }

        /// <summary>
        /// Hex text with its byte order reversed: "63CA" gives "CA63".
        /// </summary>
        public static string ReverseEveryTwo2(string hexString)
        {
            StringBuilder result = new StringBuilder();
            for (int i = hexString.Length - 2; i >= 0; i -= 2)
            {
                result.Append(hexString, i, 2);
            }
            return result.ToString();
        }
    }
}
