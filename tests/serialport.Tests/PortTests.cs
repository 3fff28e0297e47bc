/*
 * Tests the port button, the settings dialog, sending from the text box, decoding of received
 * frames and refusal of commands on a closed port. The program and its port persist across tests,
 * so each test first sets a known state with Port or Meter. The settings test restores the form's
 * port fields in finally.
 */
using System;
using System.IO.Ports;
using System.Linq;
using System.Windows.Forms;
using Xunit;
using static serialport.Tests.MeterTool;

namespace serialport.Tests
{
    public class PortTests
    {
        [Fact]
        public void PortButtonOpensTheListedPortAndClosesIt()
        {
            // Starting closed makes the first click an open, whatever an earlier test left.
            Port(false);

            Click("btnOpenCom");
            Assert.True(OnUi(() => MainForm.comport.IsOpen));
            // The port opened is the one listed in cmbPortName, asserted here as /dev/ttyS0.
            Assert.Equal("/dev/ttyS0", OnUi(() => MainForm.comport.PortName));
            Assert.Equal("关闭端口", OnUi(() => Get<Button>("btnOpenCom").Text));
            Assert.True(OnUi(() => Get<Button>("btnSend").Enabled));
            Assert.False(OnUi(() => Get<ComboBox>("cmbPortName").Enabled));

            Click("btnOpenCom");
            Assert.False(OnUi(() => MainForm.comport.IsOpen));
            Assert.Equal("打开端口", OnUi(() => Get<Button>("btnOpenCom").Text));
            Assert.False(OnUi(() => Get<Button>("btnSend").Enabled));
        }

        [Fact]
        public void SettingsChosenInTheDialogAreUsedByTheNextOpen()
        {
            Port(false);
            try
            {
                IAsyncResult click = MainForm.BeginInvoke(new Action(() => Get<ToolStripButton>("tsbtnSetting").PerformClick()));
                // The settings dialog is modal, so the click is begun asynchronously. Being no
                // message box, the dialog is identified by its title, 设置.
                Assert.Equal("设置", Answer(dialog =>
                {
                    dialog.Controls["cmbBaudRate"].Text = "9600";
                    dialog.Controls["cmbDataBits"].Text = "7";
                    dialog.Controls["cmbStopBits"].Text = "Two";
                    dialog.Controls["cmbParity"].Text = "Odd";
                    ((Button)dialog.Controls["btnOK"]).PerformClick();
                }));
                MainForm.EndInvoke(click);

                Click("btnOpenCom");
                Assert.Equal(9600, OnUi(() => MainForm.comport.BaudRate));
                Assert.Equal(7, OnUi(() => MainForm.comport.DataBits));
                Assert.Equal(StopBits.Two, OnUi(() => MainForm.comport.StopBits));
                Assert.Equal(Parity.Odd, OnUi(() => MainForm.comport.Parity));
            }
            finally
            {
                // Closes the port and puts the form's fields back to 2400, 8, one stop bit and
                // even parity, so later opens don't keep 9600, 7, Two and Odd.
                Port(false);
                OnUi(() =>
                {
                    MainForm.baudRate = 2400;
                    MainForm.dataBits = 8;
                    MainForm.stopBits = "1";
                    MainForm.parity = "Even";
                });
            }
        }

        [Fact]
        public void SendWritesTheBoxAsHexOrAsTextWithoutItsSpaces()
        {
            Meter("");
            OnUi(() =>
            {
                Get<CheckBox>("chkSendHex").Checked = true;
                // In hex mode the spaces and the line break are dropped, so "68 10\r\n16" goes out
                // as the three bytes 68 10 16 and is logged as 681016.
                MainForm.txtSend.Text = "68 10\r\n16";
            });
            Click("btnSend");
            Device.Expect("68 10 16");
            Assert.Contains("发送：681016", LogText);

            OnUi(() =>
            {
                Get<CheckBox>("chkSendHex").Checked = false;
                // In text mode the characters go out as ASCII with the space removed: "AT OK"
                // becomes the four bytes 41 54 4F 4B.
                MainForm.txtSend.Text = "AT OK";
            });
            Click("btnSend");
            Device.Expect("41 54 4F 4B");
        }

        [Fact]
        public void DataReplyFromTheDeviceIsDecodedIntoTheLogAndFillsTheAddress()
        {
            Meter("");

            // This reply already ends in its sum byte and 16, so it is sent as is rather than
            // through Device.Frame.
            Device.Send("68 10 00 00 12 34 56 78 90 81 0A 90 1F 00 00 01 23 45 00 00 64 23 16");

            WaitFor(() => LogText.Contains("红外数据应答帧：表地址：101234567890"));
            Assert.Contains("接收：68 10 00 00 12 34 56 78 90 81 0A 90 1F 00 00 01 23 45 00 00 64 23 16", LogText);
            Assert.Contains("表数据：123.45", LogText);
            // A data reply also fills CollectAddr with the address it carries: 101234567890, from
            // the bytes 10 00 00 12 34 56 78 90.
            Assert.Equal("101234567890", OnUi(() => Get<TextBox>("CollectAddr").Text));
        }

        [Fact]
        public void EachReplyIsDecodedByTheBranchOfItsFrame()
        {
            Meter("");

            // The terminal's clock and IP replies are as long as a WF-3-002 sampling frame.
            Device.Send(Device.Frame("68 97 00 00 12 34 56 97 12 34 08 25 01 02 03 04 05"));
            // Each WaitFor holds the next send until the previous frame's line is in the log, so
            // every reply is decoded before the next one is written.
            WaitFor(() => LogText.Contains("表地址：000012345697；厂商代码：1234；设置时钟成功！"));
            Device.Send(Device.Frame("68 91 00 00 12 34 56 91 12 34 7F 00 00 01 51 00 88"));
            WaitFor(() => LogText.Contains("IP地址与端口：127.0.0.1 5100"));

            // The terminal's full parameter reply.
            Device.Send(Device.Frame("68 99 00 00 12 34 56 99 12 34 7F 00 00 01 51 00 88 10 00 05 00 00 00 00 01 23 45 00 06 78 90 00 64 00 0A 00 C8 00 14 08 25 01 02 03 04 05 03 05 04 00 19 08 00"));
            WaitFor(() => LogText.Contains("通道一报警上限：100 ；通道一报警下限：10"));

            // The RF card reply: no status bit set, the reason byte gives the 50-ton close.
            Device.Send(Device.Frame("68 10 00 00 00 00 00 00 25 82 13 90 1F 00 00 64 00 05 25 00 0A 00 00 80 00 00 00 64"));
            WaitFor(() => LogText.Contains("射频卡相关数据应答帧：表地址：100000000025"));
            Assert.Contains("关阀原因：50 吨报警关阀；", LogText);

            // LoRa standard data with the 485 block off and one analog value on, as long as a
            // version reply.
            Device.Send(Device.Frame("68 51 00 00 12 34 56 51 12 34 25 01 02 03 04 05 08 10 00 00 14 78 64"));
            WaitFor(() => LogText.Contains("LoRa返回标准数据：表地址：000012345651"));
            Assert.Contains("485数据长度：0；", LogText);

            // The meter's parameters, all bytes 20 but the APN CMIOT.
            Device.Send(Device.Frame("68 10 00 00 00 00 00 00 42 F0 F1 F2 F3 F4" + string.Concat(Enumerable.Repeat(" 20", 64)) + " 43 4D 49 4F 54" + string.Concat(Enumerable.Repeat(" 20", 91))));
            // The parameter reply is logged as numbered lines down to 参数24. Once that last line
            // appears, the APN line 参数7 is already in the log.
            WaitFor(() => LogText.Contains("参数24  阀门控制"));
            Assert.Contains("参数7   APN信息 CMIOT ", LogText);
        }

        [Fact]
        public void CommandsRefuseAClosedPort()
        {
            // Meter sets an address before the port is closed again, so each command below meets a
            // closed port with an address in place.
            Meter("12345");
            Port(false);

            // 软件版本号读取 and 上传次数重置 test the caption the port button has while closed, as do
            // 设置采样系数, 上传频率, IP和端口, 上传平台地址切换 and 设置/读取离散周期.
            foreach (string button in new[] { "button15", "button4", "button7", "button8", "button9", "button10", "button22", "button23" })
            {
                // ClickAndAnswer returns each message box's text and accepts the box, so the loop
                // moves on to the next button.
                Assert.Equal("请先打开串口！", ClickAndAnswer(button));
            }
            // None of the buttons opened the port on its own.
            Assert.False(OnUi(() => MainForm.comport.IsOpen));
        }
    }
}
