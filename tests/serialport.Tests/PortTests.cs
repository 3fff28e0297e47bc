using System;
using System.IO.Ports;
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
            Port(false);

            Click("btnOpenCom");
            Assert.True(OnUi(() => MainForm.comport.IsOpen));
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
                MainForm.txtSend.Text = "68 10\r\n16";
            });
            Click("btnSend");
            Device.Expect("68 10 16");
            Assert.Contains("发送：681016", LogText);

            OnUi(() =>
            {
                Get<CheckBox>("chkSendHex").Checked = false;
                MainForm.txtSend.Text = "AT OK";
            });
            Click("btnSend");
            Device.Expect("41 54 4F 4B");
        }

        [Fact]
        public void DataReplyFromTheDeviceIsDecodedIntoTheLogAndFillsTheAddress()
        {
            Meter("");

            Device.Send("68 10 00 00 12 34 56 78 90 81 0A 90 1F 00 00 01 23 45 00 00 64 23 16");

            WaitFor(() => LogText.Contains("红外数据应答帧：表地址：101234567890"));
            Assert.Contains("接收：68 10 00 00 12 34 56 78 90 81 0A 90 1F 00 00 01 23 45 00 00 64 23 16", LogText);
            Assert.Contains("表数据：123.45", LogText);
            Assert.Equal("101234567890", OnUi(() => Get<TextBox>("CollectAddr").Text));
        }

        [Fact]
        public void SettingsRefuseAClosedPort()
        {
            Meter("12345");
            Port(false);

            // 设置采样系数, 上传频率, IP和端口, 上传平台地址切换, 设置/读取离散周期.
            foreach (string button in new[] { "button7", "button8", "button9", "button10", "button22", "button23" })
            {
                Assert.Equal("请先打开串口！", ClickAndAnswer(button));
            }
            Assert.False(OnUi(() => MainForm.comport.IsOpen));
        }

        [Fact]
        public void CommandsRefuseAClosedPort()
        {
            Meter("12345");
            Port(false);

            // 软件版本号读取 and 上传次数重置 test the caption the port button has while closed.
            Assert.Equal("请先打开串口！", ClickAndAnswer("button15"));
            Assert.Equal("请先打开串口！", ClickAndAnswer("button4"));
            Assert.False(OnUi(() => MainForm.comport.IsOpen));
        }
    }
}
