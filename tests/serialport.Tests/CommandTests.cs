/*
 * Drives the meter tool's command buttons through MeterTool's helpers and checks either the frame
 * each button sends or the message it shows when input is refused. Device.Frame is compared with
 * whole received frames, so it appends two closing bytes to the text it is given.
 */
using System;
using System.Globalization;
using System.Windows.Forms;
using Xunit;
using static serialport.Tests.MeterTool;

namespace serialport.Tests
{
    /// <summary>The command buttons, each group through its frame for the address 12345.</summary>
    public class CommandTests
    {
        /// <summary>
        /// This is 12345 as the eight address bytes, the same field AnalysisTests expects from
        /// AddressTranslation for 12345 at length 12.
        /// </summary>
        private const string Address = "10 00 00 00 00 01 23 45";

        [Fact]
        public void DataReadSendsTheReadFrameOrTheWildcardOneForAnEmptyAddress()
        {
            Meter("12345");
            Click("button14");
            Device.Expect(Device.Frame("68 " + Address + " 03 03 90 1F 00"));
            Assert.Contains("发送：发送  数据读取帧！", LogText);

            // With no address the frame is not refused; it goes to the wildcard address AA 00 00
            // AA AA AA AA AA.
            Meter("");
            Click("button14");
            Device.Expect(Device.Frame("68 AA 00 00 AA AA AA AA AA 03 03 90 1F 00"));
        }

        [Fact]
        public void StallThresholdIsSetAsTwoBytesAndRefusedOver65534()
        {
            Meter("12345");
            OnUi(() => Get<TextBox>("txtDuZhuan").Text = "1000");
            Click("btnDuZhuanSet");
            // 1000 is 0x03E8, sent high byte first.
            Device.Expect(Device.Frame("68 " + Address + " A0 99 98 97 96 03 E8"));

            // 65535 is over the limit, so the click returns the message instead of a frame.
            OnUi(() => Get<TextBox>("txtDuZhuan").Text = "65535");
            Assert.Equal("堵转阈值不能大于65534", ClickAndAnswer("btnDuZhuanSet"));
            Device.Silent();
        }

        [Fact]
        public void ValveButtonsSendOpenAndClose()
        {
            Meter("12345");
            Click("button3");
            // button3 ends its frame in 55 and button5 ends it in AA; the rest of the two frames
            // is the same.
            Device.Expect(Device.Frame("68 " + Address + " 04 04 A0 17 00 55"));
            Click("button5");
            Device.Expect(Device.Frame("68 " + Address + " 04 04 A0 17 00 AA"));
        }

        [Fact]
        public void SetTimeSendsTheTypedTimeOrTheClock()
        {
            Meter("12345");
            OnUi(() =>
            {
                Get<CheckBox>("cboTime").Checked = false;
                Get<MaskedTextBox>("txtTime").Text = "25年01月02日03时04分05秒";
            });
            Click("btnSetTime");
            // The typed time is sent one digit pair at a time: 25年01月02日03时04分05秒 becomes 25 01 02
            // 03 04 05.
            Device.Expect(Device.Frame("68 " + Address + " 35 34 1F 00 25 01 02 03 04 05"));

            OnUi(() => Get<CheckBox>("cboTime").Checked = true);
            // The frame carries only whole seconds, so the sent time can fall just before a clock
            // reading taken before the click; taking off one second keeps it in range.
            DateTime before = DateTime.Now.AddSeconds(-1);
            Click("btnSetTime");
            // The 21 bytes are 13 header bytes, six time bytes and the two that Device.Frame
            // appends.
            string[] frame = Device.Receive(21).Split(' ');
            Assert.Equal(Device.Frame(string.Join(" ", frame, 0, 19)), string.Join(" ", frame));
            Assert.Equal("68 " + Address + " 35 34 1F 00", string.Join(" ", frame, 0, 13));
            DateTime sent = DateTime.ParseExact(string.Join("", frame, 13, 6), "yyMMddHHmmss", CultureInfo.InvariantCulture);
            Assert.InRange(sent, before, DateTime.Now);
        }

        [Fact]
        public void ModuleIpAndPortAreSentAsFourBytesAndTwo()
        {
            Meter("12345");
            OnUi(() =>
            {
                Get<MaskedTextBox>("IPInput").Text = "127.000.000.001";
                Get<TextBox>("PortInput").Text = "5100";
            });
            Click("button9");
            Device.Expect(Device.Frame("68 " + Address + " 4E 42 43 4D 43 7F 00 00 01 13 EC"));
        }

        [Fact]
        public void UploadRateIsCountedDownFrom21OrSentAsHoursUnderTheHarbinProtocol()
        {
            Meter("12345");
            OnUi(() => Get<TextBox>("Base2text").Text = "3");
            Click("button8");
            // 3 is sent as 21 minus 3, written as the digits 18 rather than as 0x03.
            Device.Expect(Device.Frame("68 " + Address + " D7 D6 D5 D4 D3 18"));

            OnUi(() => Get<TextBox>("Base2text").Text = "25");
            Assert.Equal("上传频率不能大于24！", ClickAndAnswer("button8"));
            Device.Silent();

            OnUi(() => Get<TextBox>("Base2text").Text = "03");
            Click("button8");
            Device.Expect(Device.Frame("68 " + Address + " D7 D6 D5 D4 D3 18"));

            OnUi(() =>
            {
                Get<ComboBox>("comboBox3").Text = "哈尔滨协议";
                Get<TextBox>("CollectAddr").Text = "1234567890123";
                Get<TextBox>("Base2text").Text = "12";
            });
            // The length choice must already read 13 here; the test checks this value rather than
            // setting it.
            Assert.Equal("13", OnUi(() => Get<ComboBox>("comboBox1").Text));
            Click("button8");
            // Under 哈尔滨协议 the address fills the field as 10 00 23 45 67 89 01 23, and 12 hours is
            // sent as 0C, not counted down from 21.
            Device.Expect(Device.Frame("68 10 00 23 45 67 89 01 23 D7 D6 D5 D4 D3 0C"));
        }

        [Fact]
        public void SoftwareVersionIsReadOrAnAddressTooShortForItsLengthRefused()
        {
            Meter("12345");
            Click("button21");
            Device.Expect(Device.Frame("68 " + Address + " 09 88 87 86 85"));

            OnUi(() =>
            {
                Get<ComboBox>("comboBox1").Text = "13";
                // At length 13 a one-digit address is too short, so the click is refused.
                Get<TextBox>("CollectAddr").Text = "1";
            });
            Assert.Equal("请完善终端地址！", ClickAndAnswer("button21"));
            Device.Silent();
        }

        [Fact]
        public void PlatformSwitchSendsTheChosenPlatformsCode()
        {
            Meter("12345");
            OnUi(() => Get<ComboBox>("cmb_text").Text = "正式平台");
            Click("button10");
            // 正式平台 is sent as 88.
            Device.Expect(Device.Frame("68 " + Address + " 97 96 95 94 93 88"));

            OnUi(() => Get<ComboBox>("comboBox1").Text = "14");
            Assert.Equal("请完善终端地址！", ClickAndAnswer("button10"));
            Device.Silent();
        }

        [Fact]
        public void DiscretePeriodIsSetFrom8To24AndRead()
        {
            Meter("12345");
            OnUi(() => Get<TextBox>("textBox3").Text = "24");
            Click("button22");
            // 24 is sent as the byte 0x18; 7 and an empty box both fall outside 8 to 24 and are
            // refused.
            Device.Expect(Device.Frame("68 " + Address + " C2 05 18 10 19 18"));

            OnUi(() => Get<TextBox>("textBox3").Text = "7");
            Assert.Equal("离散周期值范围应为8—24范围！", ClickAndAnswer("button22"));
            Device.Silent();

            OnUi(() => Get<TextBox>("textBox3").Text = "");
            Assert.Equal("离散周期值范围应为8—24范围！", ClickAndAnswer("button22"));
            Device.Silent();

            // button23 reads the period back, sending the same frame with FF in place of the
            // value.
            Click("button23");
            Device.Expect(Device.Frame("68 " + Address + " C2 05 18 10 19 FF"));
        }

        [Fact]
        public void HistoryIsReadForTheDateChosenInItsPanel()
        {
            Meter("12345");
            Click("btnReadHistory");
            Assert.True(OnUi(() => Get<Panel>("pnlReadHistory").Visible));
            // The chosen date is sent as three digit pairs (two-digit year, month and day), and
            // the panel is hidden once OK has sent it.
            OnUi(() => Get<DateTimePicker>("dtpReadHistory").Value = new DateTime(2025, 1, 2));

            Click("btnReadHistoryOK");
            Device.Expect(Device.Frame("68 " + Address + " E0 03 05 1C 00 25 01 02"));
            Assert.False(OnUi(() => Get<Panel>("pnlReadHistory").Visible));
        }

        [Fact]
        public void HistoryReadRefusesAnEmptyAddress()
        {
            Meter("");
            Click("btnReadHistory");

            // With no address the OK button refuses to send, unlike the data read, which falls
            // back to the wildcard address.
            Assert.Equal("请填写表地址！", ClickAndAnswer("btnReadHistoryOK"));
            Device.Silent();
            Click("btnReadHistoryCancel");
        }

        [Fact]
        public void BaseReadingGoesToTheOldAddressWithTheNewAddressAndIsNeeded()
        {
            Meter("12345");
            OnUi(() =>
            {
                Get<ComboBox>("spotLen").Text = "2";
                Get<TextBox>("textBox1").Text = "";
                Get<TextBox>("txt_num").Text = "";
            });
            Click("btnFastInput");
            // btnFastInput copies the current address into the old-address box, and the
            // base-reading frame is sent to that address.
            Assert.Equal("12345", OnUi(() => Get<TextBox>("txt_oldAdress").Text));
            Assert.Equal("请输入表底数！", ClickAndAnswer("button2"));
            Device.Silent();
            OnUi(() => Get<TextBox>("txt_num").Text = "12a");
            Assert.Equal("请输入表底数！", ClickAndAnswer("button2"));
            Device.Silent();

            OnUi(() =>
            {
                Get<TextBox>("CollectAddr").Text = "67890";
                Get<TextBox>("txt_num").Text = "123.45";
            });
            Click("button2");
            // The frame goes to the old address 12345 and carries the new address 67890 as an
            // eight-byte field, then 123.45 at two decimals as 00 01 23 45, then eleven zero
            // bytes.
            Device.Expect(Device.Frame("68 " + Address + " 53 1A 0B 74 00 10 00 00 00 00 06 78 90 00 01 23 45 00 00 00 00 00 00 00 00 00 00 00"));
        }
    }
}
