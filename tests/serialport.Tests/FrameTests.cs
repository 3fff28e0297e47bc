/*
 * Checks the CRC-16 Kermit value of "123456789": ComputeChecksumBytes gives 89 21, low byte first,
 * and ReverseEveryTwo2 swaps the hex pairs into 2189.
 */
using System.Text;
using IoTMeter.Util.ObteTec;
using serialport.Util;
using Xunit;

namespace serialport.Tests
{
    public class FrameTests
    {
        [Fact]
        public void KermitCrcComesLowByteFirstAndGoesIntoThePackageHighByteFirst()
        {
            // PackageData puts this CRC into each upgrade package high byte first.
            byte[] crc = new Crc16(Crc16Mode.CcittKermit).ComputeChecksumBytes(Encoding.ASCII.GetBytes("123456789"));

            Assert.Equal(new byte[] { 0x89, 0x21 }, crc);
            Assert.Equal("2189", StrHelper.ReverseEveryTwo2(StrHelper.ByteToString(crc)));
        }
    }
}
