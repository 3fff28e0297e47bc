using System.Text;
using IoTMeter.Util.ObteTec;
using serialport.Util;
using Xunit;

namespace serialport.Tests
{
    public class FrameTests
    {
        [Fact]
        public void ReadFrameGetsTheLowByteOfItsSumAndRoundTripsThroughHexText()
        {
            byte[] frame = TypeConvert.HexStringToByte("6810000012345678900303901F00");

            Assert.Equal(0xD1, Verify.GetVerifyFramesSum(frame)); // sum 0x2D1
            string spaced = TypeConvert.ByteToHexString(frame);
            Assert.Equal("68 10 00 00 12 34 56 78 90 03 03 90 1F 00", spaced);
            Assert.Equal(frame, TypeConvert.HexStringToByte(spaced));
            Assert.Equal("6810000012345678900303901F00", StrHelper.ByteToString(frame));
            Assert.Equal(frame, StrHelper.StringToByte("6810000012345678900303901F00"));
        }

        [Fact]
        public void KermitCrcComesLowByteFirstAndGoesIntoThePackageHighByteFirst()
        {
            // The fixed upgrade check frame the tool sends carries its CRC (CA63) high byte first.
            byte[] crc = new Crc16(Crc16Mode.CcittKermit).ComputeChecksumBytes(Encoding.ASCII.GetBytes("123456789"));

            Assert.Equal(new byte[] { 0x89, 0x21 }, crc);
            Assert.Equal("2189", StrHelper.ReverseEveryTwo2(StrHelper.ByteToString(crc)));
        }
    }
}
