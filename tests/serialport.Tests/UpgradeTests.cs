/*
 * Runs one firmware upgrade against the device side. A version request and its reply enable the
 * start button, and the start frame goes out at 4800 baud. The meter's acknowledgement brings the
 * first package, whose bytes are checked after taking 0xAA off each. The finally puts the form's
 * baud rate back to 2400 and deletes the temporary image.
 */
using System;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Xunit;
using static serialport.Tests.MeterTool;

namespace serialport.Tests
{
    public class UpgradeTests
    {
        [Fact]
        public void UpgradeStartsAt4800AfterTheVersionReplyAndSendsTheFileOnTheMetersAck()
        {
            string file = Path.GetTempFileName();
            // The image is 600 bytes counting 0 to 255 and wrapping, more than one 512-byte
            // package's worth.
            byte[] image = Enumerable.Range(0, 600).Select(i => (byte)i).ToArray();
            File.WriteAllBytes(file, image);
            try
            {
                Meter("12345");
                Click("button11");
                Device.Expect(Device.Frame("68 48 4E 46 5A 5A 57 4C 57"));
                Device.Send(Device.Frame("68 10 00 00 00 00 01 23 45 89 88 87 86 85 56 31 2E 30 2E 30 30 30 31"));
                WaitFor(() => OnUi(() => Get<Button>("btnStartUpgrade").Enabled));

                OnUi(() => Get<TextBox>("textBox2").Text = file);
                Click("btnStartUpgrade");
                // The start frame and the packages go out with 0xAA added to every byte.
                Device.Expect("12 AA D6 12 C0 AB 54 54 54 54 54 54 CC CC CC CC " + string.Join(" ", Enumerable.Repeat("AA", 32)) + " EC AE C0");
                Assert.Equal(4800, OnUi(() => MainForm.comport.BaudRate));
                Assert.Equal(4, OnUi(() => Get<ProgressBar>("progressBar1").Maximum));

                Device.Send("68 00 0C 68 96 01 AA AA AA AA AA AA 00 00 00 16");
                // The package is 531 bytes: a 16-byte header, then the first 512 image bytes, with
                // 16 as its last byte. Each byte is read back with 0xAA subtracted.
                byte[] package = Device.Receive(531).Split(' ').Select(b => (byte)(Convert.ToByte(b, 16) - 0xAA)).ToArray();
                Assert.Equal("68-02-0C-68-16-02-AA-AA-AA-AA-AA-AA-00-00-00-00", BitConverter.ToString(package, 0, 16));
                Assert.Equal(image.Take(512), package.Skip(16).Take(512));
                Assert.Equal(0x16, package[530]);
            }
            finally
            {
                OnUi(() => MainForm.baudRate = 2400);
                File.Delete(file);
            }
        }
    }
}
