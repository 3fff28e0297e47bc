using System.Windows.Forms;
using Xunit;

namespace serialport.Tests
{
    /// <summary>
    /// Each dialog as its caller uses it: Form1.Addr and Form1.Code set, the inputs filled, the OK
    /// button pressed, the finished frame (checksum and 16 included) read from its member.
    /// </summary>
    public class DialogTests
    {
        private const string Terminal = "201812345678";
        private const string Vendor = "0A0B";
        private const string Meter = "1000000000012345";

        /// <summary>
        /// Shows, fills and confirms the dialog on the program's UI thread: Mono's X11 driver takes
        /// all windows' events on one connection, so a window on a second thread can wait for ever.
        /// </summary>
        private static T Press<T>(T dialog, string okButton, params string[] inputs) where T : Form
        {
            MeterTool.OnUi(() =>
            {
                dialog.Show();
                for (int i = 0; i < inputs.Length; i += 2)
                {
                    dialog.Controls[inputs[i]].Text = inputs[i + 1];
                }
                ((Button)dialog.Controls[okButton]).PerformClick();
            });
            return dialog;
        }

        [Fact]
        public void TerminalFramesCarryCommandAddressVendorCodeAndInputs()
        {
            Form1.Addr = Terminal;
            Form1.Code = Vendor;
            SetCollectorIP ip = new SetCollectorIP();
            MeterTool.OnUi(() =>
            {
                ip.Show();
                ((CheckBox)ip.Controls["chkOuterSIM"]).Checked = true;
            });
            Press(ip, "btnOK", "txtIP", "203.0.113.74", "txtPort", "5100");

            Assert.Equal("68812018123456780A0BCB00714A510088A916", ip.strIPPort);
            Assert.Equal("68822018123456780A0B2019000000011234CB16",
                Press(new SetCollectorAddr(), "btnOK", "txtAddr", "201900000001", "txtCode", "1234").strCollectorAddr);
            Assert.Equal("68852018123456780A0B03E8006407D000C83C16",
                Press(new SetLimit(), "btnOK", "txtUpper1", "1000", "txtLower1", "100", "txtUpper2", "2000", "txtLower2", "200").strSetLimit);
            Assert.Equal("68A22018123456780A0B0000016C16", Press(new SetBackup(), "btnOK", "txtIndex", "1").strCollectorAddr);
            Assert.Equal("68882018123456780A0B03055916",
                Press(new SetInterval(), "btnOK", "txtCount", "3", "txtInterval", "500").strCollectorAddr);
        }

        [Fact]
        public void Rs485FramePacksBaudParityRepeatWaitAndTheFrameWithItsLength()
        {
            Form1.Addr = Terminal;
            Form1.Code = Vendor;
            Set485Parameter dialog = Press(new Set485Parameter(), "btnOK", "cmbBaudRate", "2400", "cmbParity", "偶校验",
                "txtRepeat", "3", "txtWait", "200", "txtExpectLength", "10", "txtFrame", "01 03 00 00 00 01");

            // 2400 / 600 = 04; 偶校验 10 in the top bits with 3 repeats = 83; 200 ms / 8 = 19.
            Assert.Equal("68862018123456780A0B0483190A060103000000010416", dialog.strCollectorAddr);
        }

        [Fact]
        public void CollectorTimeFrameTakesTheTimeFromTheMask()
        {
            Form1.Addr = Terminal;
            SetCollectorTime dialog = Press(new SetCollectorTime(), "skinButton1", "textBox1", "24年05月07日09时03分02秒");

            Assert.Equal("6820181234567835341F002405070903027A16", dialog.strCollectorAddr);
        }

        [Fact]
        public void MeterFramesCodeTheirChoicesAfterTheCommandBytes()
        {
            Form1.Addr = Meter;

            Assert.Equal("6810000000000123459796959493885216",
                Press(new AddressSwitch(), "btnOK", "cmbPlatform", "正式平台").strCollectorAddr);
            Assert.Equal("6810000000000123454E42434D43CB00711104B94E16",
                Press(new SetModuleIP(), "btnOK", "txtIP", "203.0.113.17", "txtPort", "1209").strCollectorAddr);
            Assert.Equal("681000000000012345D9E9F9C9B9304E16", Press(new SetDelay(), "btnOK", "txtSeconds", "30").strCollectorAddr);
            Assert.Equal("681000000000012345C55CA14700331D16",
                Press(new SetSIM(), "btnOK", "cmbSIM", "先正面SIM后背面SIM").strCollectorAddr);
            Assert.Equal("6810000000000123459080706050120C2F16",
                Press(new SetParams(), "btnOK", "txtNumber", "18", "txtValue", "0C").strCollectorAddr);
        }

        [Fact]
        public void UploadRateGoesAsTwentyOneMinusTheHoursUpToTwentyOneAndAsTypedAbove()
        {
            Form1.Addr = Meter;

            Assert.Equal("681000000000012345D7D6D5D4D3182216", Press(new SetUpload(), "btnOK", "txtHours", "3").strCollectorAddr);
            Assert.Equal("681000000000012345D7D6D5D4D3222C16", Press(new SetUpload(), "btnOK", "txtHours", "22").strCollectorAddr);
        }

        [Fact]
        public void CancelledDialogLeavesItsFrameEmpty()
        {
            SetCollectorIP dialog = new SetCollectorIP();
            dialog.Shown += (sender, e) => ((Button)dialog.Controls["btnCancel"]).PerformClick();

            Assert.Equal(DialogResult.Cancel, MeterTool.OnUi(() => dialog.ShowDialog()));
            Assert.Null(dialog.strIPPort);
        }

        [Fact]
        public void SettingsShowsAndWritesTheOwnersPortSettings()
        {
            using (Form1 owner = new Form1())
            {
                Settings dialog = new Settings();
                MeterTool.OnUi(() =>
                {
                    dialog.Owner = owner;
                    dialog.Show();
                });
                Assert.Equal("2400", dialog.Controls["cmbBaudRate"].Text);
                Assert.Equal("Even", dialog.Controls["cmbParity"].Text);

                Press(dialog, "btnOK", "cmbBaudRate", "9600", "cmbDataBits", "7", "cmbStopBits", "Two", "cmbParity", "Odd");

                Assert.Equal(9600, owner.baudRate);
                Assert.Equal(7, owner.dataBits);
                Assert.Equal("Two", owner.stopBits);
                Assert.Equal("Odd", owner.parity);
            }
        }
    }
}
