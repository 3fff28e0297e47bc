/*
 * Builds hex command frames for a meter from the form's address, protocol and value fields, writes
 * them to the serial port `comport`, and drives the start of a firmware upgrade. Most button
 * handlers follow the same steps: check that the port is open, run the address through
 * `Analysis.AddressTranslation`, append fixed command bytes and pass the hex text to `sendStr`.
 * `sendStr` adds the check byte, the trailing `16`, and the `txt_code` prefix, then writes and
 * logs the frame. It also resets the receive state (`rowIndex`, `timerReceived`, `sendTime`). The
 * upgrade path reads a binary file into `byteData` and reopens the port at 4800 baud. It then
 * sends an unchecked start frame and sizes the progress bar from the file's 512-byte block count.
 */
using CCWin.SkinControl;
using System;
using System.Configuration;
using System.IO;
using System.IO.Ports;
using System.ServiceProcess;
using System.Text.RegularExpressions;
using System.Threading;
using System.Windows.Forms;

namespace serialport
{
    public partial class Form1 : Form
    {
        private void button15_Click_1(object sender, EventArgs e)
        {
            // Every handler treats the open button still showing its "打开端口" caption as meaning the
            // port is closed, and stops before any `comport.Write`.
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }

            string address = CollectAddr.Text.ToString();
            Analysis analyse = new Analysis();
            // The typed address is rewritten using the address length (`comboBox1`), `CollectCode`
            // and the protocol (`comboBox3`); the result is placed between `68` and the command
            // bytes.
            address = analyse.AddressTranslation(comboBox1.Text.ToString(), CollectCode.Text.ToString(), address, comboBox3.Text.ToString());
            // The command bytes after the address are fixed; `sendStr` strips the spaces, so the
            // spacing here does not affect the frame.
            string sendMessage = "68" + address + " 09 88 87 86 85";
            string setTxt = "发送  软件版本号读取帧！";
            this.sendStr(sendMessage, setTxt);
        }

        private void button4_Click_1(object sender, EventArgs e)
        {
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }

            string address = CollectAddr.Text.ToString();
            Analysis analyse = new Analysis();
            address = analyse.AddressTranslation(comboBox1.Text.ToString(), CollectCode.Text.ToString(), address, comboBox3.Text.ToString());
            string sendMessage = "68" + address + " A2 96 95 94 93";
            string setTxt = "发送  上传次数重置！";
            this.sendStr(sendMessage, setTxt);
        }

        public void sendStr(String sendMessage, String setTxt)
        {
            //组帧
            sendMessage = sendMessage.Replace(" ", "");
            // The hex text is parsed into bytes only so the check byte can be computed over them;
            // the bytes are turned back into hex text afterwards.
            byte[] frames = TypeConvert.HexStringToByte(sendMessage);
            byte check = Verify.GetVerifyFramesSum(frames);
            byte[] framesWithCheck = new byte[frames.Length + 1];
            Array.Copy(frames, framesWithCheck, frames.Length);
            // The check byte from `Verify.GetVerifyFramesSum` goes into one extra slot after a
            // copy of the frame, and the literal `16` is appended after it as hex text.
            framesWithCheck[framesWithCheck.Length - 1] = check;
            sendMessage = TypeConvert.ByteToHexString(framesWithCheck) + "16";

            //加多唤醒前导符
            sendMessage = sendMessage.Replace(" ", "");
            sendMessage = txt_code.Text.ToString() + sendMessage;
            byte[] frames2 = TypeConvert.HexStringToByte(sendMessage);

            //发送
            comport.Write(frames2, 0, frames2.Length);

            // The frame is written before the UI is updated, so a write exception from the port
            // skips the logging and the receive-state reset below.
            txtSend.Text = setTxt;

            Log.Write(txtReceived, txtSend.Text, "发送");
            // `".{2}"` with `"$0 "` puts a space after every hex pair for the log; for example
            // `68AA16` becomes `68 AA 16 `.
            string sendMessageWithSpace = Regex.Replace(sendMessage, ".{2}", "$0 ");
            Log.Write(txtReceived, sendMessageWithSpace, "发送");

            // `rowIndex`, `timerReceived` and `sendTime` are reset on every send, so they always
            // refer to the latest frame.
            rowIndex = 0;
            timerReceived.Enabled = true;

            sendTime = DateTime.Now;
            // The 600 ms sleep runs on the UI thread and blocks the form after each send.
            Thread.Sleep(600);

        }

        /// <summary>
        /// Same as `sendStr` but with no check byte, no trailing `16`, no `txt_code` prefix and no
        /// log entries; the caller must supply the complete frame as hex text.
        /// </summary>
        public void sendStrNoCheck(String sendMessage, String setTxt)
        {
            sendMessage = sendMessage.Replace(" ", "");
            byte[] frames2 = TypeConvert.HexStringToByte(sendMessage);

            //发送
            comport.Write(frames2, 0, frames2.Length);

            txtSend.Text = setTxt;

            string sendMessageWithSpace = Regex.Replace(sendMessage, ".{2}", "$0 ");

            rowIndex = 0;
            timerReceived.Enabled = true;

            sendTime = DateTime.Now;
            Thread.Sleep(600);
        }

        /// <summary>
        /// Extracts an address from position 2 onward of `strDataA`, keeping 2 leading characters
        /// plus a tail whose length depends on `MeteraddrLen`.
        /// </summary>
        public String getAcceptMeteraddr(String strDataA, String MeteraddrLen, String ProtocolType)
        {

            String strMeteraddr = "";
            // The Harbin branch keeps 1 character at index 2 plus 12 from index 6, which gives 13
            // characters no matter what `MeteraddrLen` says.
            if (ProtocolType == "哈尔滨协议")
            {
                strMeteraddr = strDataA.Substring(2 + 0, 1) + strDataA.Substring(2 + 4, 12);
                return strMeteraddr;
            }

            if (MeteraddrLen == "12")
            {
                // For length 12, 2 characters at index 2 plus 10 from index 8 make 12; the 13, 14
                // and 16 branches likewise give 2+11, 2+12 and 2+14 characters.
                strMeteraddr = strDataA.Substring(2 + 0, 2) + strDataA.Substring(2 + 6, 10);
            }
            else if (MeteraddrLen == "13")
            {
                strMeteraddr = strDataA.Substring(2 + 0, 2) + strDataA.Substring(2 + 5, 11);
            }
            else if (MeteraddrLen == "14")
            {
                strMeteraddr = strDataA.Substring(2 + 0, 2) + strDataA.Substring(2 + 4, 12);
            }
            else if (MeteraddrLen == "16")
            {
                strMeteraddr = strDataA.Substring(2 + 0, 2) + strDataA.Substring(2 + 2, 14);
            }
            // Any other `MeteraddrLen` returns an empty string; an input too short for the chosen
            // branch makes `Substring` throw `ArgumentOutOfRangeException`.
            return strMeteraddr;

        }
        /// <summary>
        /// 广播读取用量
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void button6_Click(object sender, EventArgs e)
        {
            // Both result labels are cleared before the port check, so they empty even when
            // nothing is sent.
            label26.Text = "";
            label25.Text = "";

            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }
            string address = CollectAddr.Text.ToString();
            // This frame uses a fixed `AA` address and never goes through `AddressTranslation`, so
            // the typed address does not affect it.
            string sendMessage = "68  AA 00 00 AA AA AA AA AA  03 03 90 1F 00";

            sendMessage = sendMessage.Replace(" ", "");
            string setTxt = "发送  通配符读数据！";

            this.sendStr(sendMessage, setTxt);
        }

        private void btnReadICCard_Click(object sender, EventArgs e)
        {
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }

            string address = CollectAddr.Text.ToString();
            Analysis analyse = new Analysis();
            address = analyse.AddressTranslation(comboBox1.Text.ToString(), CollectCode.Text.ToString(), address, comboBox3.Text.ToString());
            string sendMessage = "68 " + address + " 55 04 91 5F 00";
            string setTxt = "发送  射频数据读取帧成功！";
            this.sendStr(sendMessage, setTxt);
        }

        private void btnDuZhuanRead_Click(object sender, EventArgs e)
        {
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }

            string address = CollectAddr.Text.ToString();
            Analysis analyse = new Analysis();
            address = analyse.AddressTranslation(comboBox1.Text.ToString(), CollectCode.Text.ToString(), address, comboBox3.Text.ToString());
            string sendMessage = "68 " + address + " A0 99 98 97 96 FF FF";
            string setTxt = "发送  堵转阈值读取帧成功！";
            this.sendStr(sendMessage, setTxt);
        }

        private void btnDuZhuanSet_Click(object sender, EventArgs e)
        {
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }

            string address = CollectAddr.Text.ToString();
            Analysis analyse = new Analysis();
            address = analyse.AddressTranslation(comboBox1.Text.ToString(), CollectCode.Text.ToString(), address, comboBox3.Text.ToString());
            // An empty field only moves focus back to it, with no message.
            if (string.IsNullOrEmpty(txtDuZhuan.Text))
            {
                txtDuZhuan.Focus();
                return;
            }
            int dz = 0;
            // `TryParse` rejects non-numbers and negatives; the cap of 65534 below keeps the value
            // within four hex digits.
            if (int.TryParse(txtDuZhuan.Text, out dz) == false || dz < 0)
            {
                MessageBox.Show("堵转阈值不合法！");
                txtDuZhuan.Focus();
                return;
            }
            if (dz > 65534)
            {
                MessageBox.Show("堵转阈值不能大于65534");
                txtDuZhuan.Focus();
                return;
            }
            // The value is sent as four hex digits, for example 1000 becomes `3E8` and then
            // `03E8`; the read frame uses `FF FF` in the same position.
            var val = Convert.ToInt32(txtDuZhuan.Text).ToString("X").PadLeft(4, '0');
            string sendMessage = "68 " + address + " A0 99 98 97 96 " + val;
            string setTxt = "发送  堵转阈值读设置帧成功！";
            this.sendStr(sendMessage, setTxt);
        }

        private void btnCloseValveReason_Click(object sender, EventArgs e)
        {
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }

            string address = CollectAddr.Text.ToString();
            Analysis analyse = new Analysis();
            address = analyse.AddressTranslation(comboBox1.Text.ToString(), CollectCode.Text.ToString(), address, comboBox3.Text.ToString());
            string sendMessage = "68 " + address + " 0B 03 90 1F 00";
            string setTxt = "发送  上次关阀原因读取帧成功！";
            this.sendStr(sendMessage, setTxt);
        }

        private void btnFastInput_Click(object sender, EventArgs e)
        {
            // Copies the current meter address into the old-address field; no frame is sent.
            txt_oldAdress.Text = CollectAddr.Text;
        }

        private void btnClearHistory_Click(object sender, EventArgs e)
        {
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }

            string address = CollectAddr.Text.ToString();
            Analysis analyse = new Analysis();
            address = analyse.AddressTranslation(comboBox1.Text.ToString(), CollectCode.Text.ToString(), address, comboBox3.Text.ToString());
            string sendMessage = "68 " + address + " E1 04 05 1C 00";
            string setTxt = "发送  清除历史数据帧成功！";
            this.sendStr(sendMessage, setTxt);
        }

        private void btnReadBack_Click(object sender, EventArgs e)
        {
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }

            string address = CollectAddr.Text.ToString();
            Analysis analyse = new Analysis();
            address = analyse.AddressTranslation(comboBox1.Text.ToString(), CollectCode.Text.ToString(), address, comboBox3.Text.ToString());
            string sendMessage = "68 " + address + " AD AC AB AA 00";
            string setTxt = "发送  备份数据读取帧成功！";
            this.sendStr(sendMessage, setTxt);
        }

        private void btnReadHistory_Click(object sender, EventArgs e)
        {
            this.pnlReadHistory.Visible = true;

        }

        //取消读历史数据
        private void btnReadHistoryCancel_Click(object sender, EventArgs e)
        {
            this.pnlReadHistory.Visible = false;

        }

        //读取历史数据
        private void btnReadHistoryOK_Click(object sender, EventArgs e)
        {
            if (this.btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }
            if (string.IsNullOrEmpty(CollectAddr.Text))
            {
                MessageBox.Show("请填写表地址！", "提示");
                return;
            }
            string address = CollectAddr.Text.ToString();
            Analysis analyse = new Analysis();
            address = analyse.AddressTranslation(comboBox1.Text.ToString(), CollectCode.Text.ToString(), address, comboBox3.Text.ToString());
            string sendMessage = "68 " + address + " E0 03 05 1C 00";

            // The chosen date is appended as six decimal digits (`yyMMdd`), which
            // `HexStringToByte` then reads as three bytes.
            sendMessage += dtpReadHistory.Value.ToString("yyMMdd");


            string setTxt = "发送  历史数据读取帧成功！";
            this.sendStr(sendMessage, setTxt);
            // The panel is hidden only after a successful send, so an early return leaves it open.
            this.pnlReadHistory.Visible = false;
        }


        //ctrl+t-通配符
        private void Form1_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.Control == true && e.KeyCode == Keys.T)
            {
                // Ctrl+T fills the address with `A` characters only for lengths 12 and 14; any
                // other length leaves the address unchanged.
                if (comboBox1.Text == "12")
                {
                    CollectAddr.Text = "AAAAAAAAAAAA";
                }
                else if (comboBox1.Text == "14")
                {
                    CollectAddr.Text = "AAAAAAAAAAAAAA";
                }
            }
        }
        private void comboBox3_SelectedIndexChanged(object sender, EventArgs e)
        {
            // Choosing the Harbin protocol forces address length 13, and any other protocol forces
            // 12, matching the lengths `getAcceptMeteraddr` expects.
            if (comboBox3.Text.ToString() == "哈尔滨协议")
            {
                comboBox1.Text = "13";
            }
            else
            {
                comboBox1.Text = "12";
            }
        }



        private void SelectFile_Click(object sender, EventArgs e)
        {
            OpenFileDialog file = new OpenFileDialog();

            file.Multiselect = true;
            file.Title = "请选择文件夹";
            file.Filter = "所有文件(*.bin)|*.bin";

            if (file.ShowDialog() == System.Windows.Forms.DialogResult.OK)
            {
                // `Multiselect` is on, but `FileName` gives only the first selected file.
                this.textBox2.Text = file.FileName;
            }
        }

        //上传升级包 
        private void button22_Click_1(object sender, EventArgs e)
        {
            if (this.btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }

            // The file must exist and contain at least one zero byte (`IsTextFile` returns false);
            // `&&` ensures `IsTextFile` never opens a missing file.
            if (File.Exists(this.textBox2.Text) && !IsTextFile(textBox2.Text))
            {
                this.byteData = File.ReadAllBytes(textBox2.Text);
            }
            else
            {
                MessageBox.Show("请选择升级文件！", "提示");
                this.textBox2.Focus();
                return;
            }

            // `baudRate` is set to 4800 before the two clicks below, which close and then reopen
            // the port.
            baudRate = 4800;
            btnOpenCom.PerformClick();//先关闭

            this.btnOpenCom.PerformClick();//再打开

            dataStrat = 1;
            // If `UpgradeStr` is missing from the app settings, `AppSettings` returns null and
            // `ToString` throws.
            string strUpgrade = ConfigurationManager.AppSettings["UpgradeStr"].ToString();
            byte[] frames2 = TypeConvert.HexStringToByte("68002C681601AAAAAAAAAAAA22222222" + strUpgrade + "16"); //启动上传升级包 
            for (int i = 0; i < frames2.Length; i++)
            {
                // Each byte has `0xAA` added and is cast back to a byte, which keeps only the low
                // 8 bits; for example `0x68 + 0xAA = 0x112` becomes `0x12`.
                frames2[i] = (byte)((int)frames2[i] + 0xAA);
            }
            // The shifted bytes go through `sendStrNoCheck` so that no check byte, terminator or
            // prefix is added to them.
            this.sendStrNoCheck(TypeConvert.ByteToHexString(frames2), "发送升级配置");

            // This is the number of 512-byte blocks, rounded up: a 1300-byte file gives 2 full
            // blocks plus 276 bytes, so 3.
            int procCount = this.byteData.Length / 512;
            if (this.byteData.Length % 512 != 0)
            {
                procCount += 1;
            }

            // The progress bar maximum is the block count plus 2; a non-empty file always gives at
            // least 3, so `InitProgresBar` accepts the range.
            InitProgresBar(this.progressBar1, 0, procCount + 2);
        }

        /// <summary>
        /// Reads the file one byte at a time and returns false at the first zero byte; an empty
        /// file returns true, so `button22_Click_1` rejects it.
        /// </summary>
        public static bool IsTextFile(string filePath)
        {
            using (FileStream stream = new FileStream(filePath, FileMode.Open, FileAccess.Read))
            {
                byte[] buffer = new byte[1];
                while (stream.Read(buffer, 0, buffer.Length) > 0)
                {
                    if (buffer[0] == '\0')
                    {
                        return false;   // 发现空字符，判断为二进制文件
                    }
                }
                return true;          // 没有发现空字符，判断为文本文件
            }
        }

        private void InitProgresBar(ProgressBar progressBar, int minValue, int maxValue)
        {
            // A negative bound, a null bar or `minValue >= maxValue` leaves the bar unchanged
            // without an error.
            if (progressBar == null || minValue < 0 || maxValue < 0 || minValue >= maxValue)
            {
                return;
            }
            progressBar.Minimum = minValue;
            progressBar.Maximum = maxValue;
        }


        private void StartProgressBar(ProgressBar progressBar, int value)
        {
            if (progressBar == null)
            {
                return;
            }

            // `DoEvents` processes pending window messages so the bar can repaint while the UI
            // thread is busy; a value outside `Minimum`..`Maximum` makes the `Value` setter throw.
            System.Windows.Forms.Application.DoEvents();
            progressBar.Value = value;
            int ProPercent = value * 100 / progressBar.Maximum;
        }
        private void button11_Click_2(object sender, EventArgs e)
        {
            if (this.btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }

            // This fixed frame carries no meter address; `sendStr` still adds the check byte,
            // terminator and prefix.
            string sendMessage = "68484E465A5A574C57";
            string setTxt = "发送  切换升级模式帧成功！";
            this.sendStr(sendMessage, setTxt);

            // `isInUpgradeMode` is set only after `sendStr` returns, which includes its 600 ms
            // wait.
            isInUpgradeMode = true;
        }

        private void timerRestartCom_Tick(object sender, EventArgs e)
        {
            // `restartComMark` is cleared after one close-and-reopen, so each time it is set the
            // port restarts only once.
            if (restartComMark)
            {
                btnOpenCom.PerformClick();//先关闭

                this.btnOpenCom.PerformClick();//再打开

                restartComMark = false;
            }
        }

        private void button22_Click_2(object sender, EventArgs e)
        {
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }

            //离散周期值范围应为8—24：
            if (!int.TryParse(textBox3.Text.ToString(), out int period) || period < 8 || period > 24)
            {
                MessageBox.Show("离散周期值范围应为8—24范围！", "提示");
                return;
            }
            string address = CollectAddr.Text.ToString();
            Analysis analyse = new Analysis();
            address = analyse.AddressTranslation(comboBox1.Text.ToString(), CollectCode.Text.ToString(), address, comboBox3.Text.ToString());

            // The period is sent as two hex digits: 8 becomes `08` and 24 becomes `18`; the read
            // handler below sends `FF` in the same position.
            string val = Convert.ToInt32(textBox3.Text.ToString()).ToString("X").PadLeft(2, '0');
            string sendMessage = "68 " + address + "  C205181019" + val;

            string setTxt = "发送  设置离散周期";
            this.sendStr(sendMessage, setTxt);
        }

        private void button23_Click_1(object sender, EventArgs e)
        {
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }

            string address = CollectAddr.Text.ToString();
            Analysis analyse = new Analysis();
            address = analyse.AddressTranslation(comboBox1.Text.ToString(), CollectCode.Text.ToString(), address, comboBox3.Text.ToString());
            string sendMessage = "68 " + address + "  C205181019FF";
            string setTxt = "发送  读取离散周期";
            this.sendStr(sendMessage, setTxt);
        }
        /// <summary>
        /// 清理资源
        /// </summary>
        /// <param name="disposing">如果应释放托管资源，为 true；否则为 false</param>
        protected override void Dispose(bool disposing)
        {
            // `components` holds the designer-created components; it is disposed only on an
            // explicit dispose, before the base form releases its own resources.
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

    }
}
