namespace IoTMeter.Util.ObteTec
{
    public enum Crc16Mode
    {
        /// <summary>
        /// CRC-16/KERMIT: polynomial 0x1021 taken bit-reversed (0x8408), initial value 0.
        /// </summary>
        CcittKermit
    }

    /// <summary>
    /// CRC16校验
    /// </summary>
    public class Crc16
    {
        private const ushort Polynomial = 0x8408;

        public Crc16(Crc16Mode mode)
        {
            // CcittKermit is the only mode.
        }

        /// <summary>
        /// The CRC of the bytes, low byte first: "123456789" gives 0x2189 as { 0x89, 0x21 }.
        /// </summary>
        public byte[] ComputeChecksumBytes(byte[] bytes)
        {
            ushort crc = 0;
            foreach (byte b in bytes)
            {
                crc ^= b;
                for (int i = 0; i < 8; i++)
                {
                    crc = (crc & 1) != 0 ? (ushort)((crc >> 1) ^ Polynomial) : (ushort)(crc >> 1);
                }
            }
            return new byte[] { (byte)crc, (byte)(crc >> 8) };
        }
    }
}
