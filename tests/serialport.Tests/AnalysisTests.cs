/*
 * Checks Analysis against fixed cases: AddressTranslation turns a length choice, an address and a
 * protocol into a 16-digit address field, and AnalysisMeterData takes the address, reading and
 * fault text from a reply frame.
 */
using Xunit;

namespace serialport.Tests
{
    public class AnalysisTests
    {
        /// <summary>
        /// In these rows, 101234567890 at length 12 gives 10 0000 1234567890, and 12345 gives 10
        /// followed by 00000000012345. Length 19 gives the same result as 13 for this address.
        /// </summary>
        [Theory]
        [InlineData("12", "12345", "", "1000000000012345")]
        [InlineData("12", "101234567890", "", "1000001234567890")]
        [InlineData("13", "1234567890123", "", "1200034567890123")]
        [InlineData("14", "12345678901234", "", "1200345678901234")]
        [InlineData("16", "1234567890123456", "", "1234567890123456")]
        [InlineData("19", "1234567890123", "", "1200034567890123")]
        [InlineData("13", "1234567890123", "哈尔滨协议", "1000234567890123")]
        public void AddressFillsTheEightByteFieldBehindItsLeadingDigits(string length, string address, string protocol, string field)
        {
            Assert.Equal(field, new Analysis().AddressTranslation(length, "AAAA", address, protocol));
        }

        /// <summary>
        /// The second reply differs from the first only where it has 00 20 instead of 00 00, and in
        /// its checksum, and that alone adds +采样故障. spotLen sets how many decimals the reading has.
        /// </summary>
        [Theory]
        [InlineData("681000001234567890810A901F00000123450000642316", "2", "123.45", "")]
        [InlineData("681000001234567890810A901F00000123450020644316", "2", "123.45", "+采样故障")]
        [InlineData("681000001234567890810A901F00000123456000466516", "3", "123.456", "")]
        public void DataReplyGivesAddressReadingAndFaults(string reply, string spotLen, string reading, string faults)
        {
            string meterAddr, readValue, errorText;

            string text = new Analysis().AnalysisMeterData(reply, spotLen, "12", out meterAddr, out readValue, out errorText);

            Assert.Equal("101234567890", meterAddr);
            Assert.Equal(reading, readValue);
            Assert.Equal(faults, errorText);
            Assert.Contains("表数据：" + reading, text);
        }
    }
}
