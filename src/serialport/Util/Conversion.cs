namespace serialport
{
    public class Conversion
    {
        /// <summary>
        /// The text as a whole number, or the fallback when it is not one.
        /// </summary>
        public static int ToInt32(string value, int fallback)
        {
            int result;
            return int.TryParse(value, out result) ? result : fallback;
        }
    }
}
