using System;

namespace serialport
{
    /// <summary>
    /// 表地址组帧与应答帧解析
    /// </summary>
    public class Analysis
    {
        /// <summary>
        /// The 8-byte address field of a frame. The address's first two digits stay in front and
        /// zeros fill the field up to 16 digits behind them: four for a 12-digit address (a shorter
        /// one first becomes "10" and the address padded to 10 digits), three for 13 and 19, none
        /// for 16, two for the others. Under 哈尔滨协议 the 13-digit address keeps one digit in front
        /// of three zeros. The vendor code has no place in the field.
        /// </summary>
        public string AddressTranslation(string addressLength, string vendorCode, string address, string protocol)
        {
            if (protocol == "哈尔滨协议")
            {
                return address.Insert(1, "000");
            }
            if (addressLength == "12" && address.Length < 12)
            {
                address = "10" + address.PadLeft(10, '0');
            }
            return address.Insert(2, new string('0', FillLength(addressLength)));
        }

        /// <summary>
        /// Decodes the 23-byte data reply: 68, the address field, control, length, 90 1F and the
        /// serial byte, the reading (six integer digits from byte 14, then spotLen decimals), the
        /// status byte (byte 19, bit 7 first) and the battery byte ((value + 200) / 100 V).
        /// Gives the text for the log, the meter address as meterMode reads it, the reading, and
        /// the faults in the status byte and a battery under 2.7 V ("" when none).
        /// </summary>
        public string AnalysisMeterData(string frame, string spotLen, string meterMode, out string meterAddr, out string readValue, out string errorText)
        {
            string text = frame.Replace(" ", "");
            string field = text.Substring(2, 16);
            meterAddr = field.Substring(0, 2) + field.Substring(2 + FillLength(meterMode));

            string integerPart = text.Substring(28, 6);
            string decimalPart = spotLen == "3" ? text.Substring(34, 3) : text.Substring(34, 2);
            // An F among the digits means the meter has no valid reading: the digits are shown as
            // they are.
            if (integerPart.IndexOf("F") == -1)
            {
                readValue = Convert.ToDouble(Convert.ToInt32(integerPart).ToString() + "." + decimalPart).ToString();
            }
            else
            {
                readValue = integerPart + "." + decimalPart;
            }

            string statusBits = Convert.ToString(Convert.ToInt32(text.Substring(38, 2), 16), 2).PadLeft(8, '0');
            string statusText = "";
            errorText = "";
            statusText += statusBits[0] == '1' ? "攻击状态：攻击；" : "攻击状态：正常；";
            statusText += statusBits[1] == '1' ? "电池状态：电量低；" : "电池状态：正常；";
            statusText += statusBits[2] == '1' ? "采样状态：采样故障；" : "采样状态：采样正常；";
            statusText += statusBits[4] == '1' ? "断电状态：断电；" : "断电状态：正常；";
            statusText += statusBits[5] == '1' ? "阀门故障：阀门故障；" : "阀门故障：正常；";
            statusText += statusBits[7] == '1' ? "阀门状态：关；" : "阀门状态：开；";
            if (statusBits[0] == '1')
            {
                errorText += "+攻击异常";
            }
            if (statusBits[1] == '1')
            {
                errorText += "+电量低";
            }
            if (statusBits[2] == '1')
            {
                errorText += "+采样故障";
            }
            if (statusBits[4] == '1')
            {
                errorText += "+断电";
            }
            if (statusBits[5] == '1')
            {
                errorText += "+阀门故障";
            }
            double voltage = (double)(Convert.ToInt32(text.Substring(40, 2), 16) + 200) / 100.0;
            if (voltage < 2.7)
            {
                errorText += "+电池欠压";
            }

            return "红外数据应答帧：表地址：" + meterAddr + "\r\n表数据：" + readValue + "\r\n电池电压：" + voltage.ToString() + "V  \r\n" + statusText;
        }

        /// <summary>
        /// How many zeros follow the first two digits of an address of this length in the field.
        /// </summary>
        private static int FillLength(string addressLength)
        {
            switch (addressLength)
            {
                case "12":
                    return 4;
                case "13":
                case "19":
                    return 3;
                case "16":
                    return 0;
                default:
                    return 2;
            }
        }
    }
}
