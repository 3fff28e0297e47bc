namespace serialport
{
    /// <summary>
    /// 帧校验
    /// </summary>
    public class Verify
    {
        /// <summary>
        /// The frame checksum: the low byte of the sum of all the bytes given.
        /// </summary>
        public static byte GetVerifyFramesSum(byte[] frames)
        {
            int sum = 0;
            foreach (byte b in frames)
            {
                sum += b;
            }
            return (byte)sum;
        }
    }
}
