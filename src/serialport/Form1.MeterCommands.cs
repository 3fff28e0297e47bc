/*
 * Builds command frames and writes them to the serial port from button handlers on the main form.
 * Every sender first checks that the port is open. Most of them then lay the terminal address out
 * as a fixed-width hex field according to comboBox1 and wrap it as 68, the address and the command
 * bytes. They append a checksum from Verify.GetVerifyFramesSum and a closing 16, then put the
 * txt_code hex text in front. Three handlers instead send a frame returned by a dialog. After
 * writing, each sender logs a description and the spaced hex to txtReceived, enables timerReceived
 * and stamps sendTime; the fixed-frame senders also reset rowIndex and block for 600 ms. Helpers
 * near the end reverse hex byte order, turn hex text into numbers and filter key presses.
 */
using System;
using System.Windows.Forms;
using System.ServiceProcess;
using NPOI.XSSF.UserModel;
using NPOI.SS.Util;
using System.Resources;
using CCWin.SkinControl;

namespace serialport
{
    public partial class Form1 : Form
    {
        #region 串口设置

        #endregion

        #region 按钮和复选框事件
        /// <summary>
        /// Sends the delay-setting frame that the SetDelay dialog builds. The address checks and
        /// layout step run as in the other senders, but the bytes written come only from the
        /// dialog's strCollectorAddr and the txt_code prefix. No checksum or 16 terminator is added
        /// here. Unlike the fixed-frame senders, it leaves rowIndex alone and does not sleep.
        /// </summary>
        private void button33_Click(object sender, EventArgs e)
        {
            // The port counts as closed while btnOpenCom still shows its open-port caption; every
            // sender in this class checks this before writing to comport.
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }
            // Layouts other than "12" need at least 12 address characters, while layout "12"
            // accepts a shorter address because it is padded below. No upper limit is checked, so
            // a longer address passes and widens the frame.
            if (comboBox1.Text != "12" && CollectAddr.Text.Length < 12)
            {
                MessageBox.Show("请完善终端地址！");
                CollectAddr.Focus();
                return;
            }
            string addr = CollectAddr.Text.ToString();
            if (this.comboBox1.Text == "12")
            {
                // With layout "12", an address shorter than 12 characters is left-padded to 10
                // digits and given a "10" prefix. For example, "12345" becomes "100000012345".
                // Inserting "0000" at position 2 then gives "1000000000012345", which is 16 hex
                // digits or 8 bytes. This local address is not used in this method; the sent frame
                // comes entirely from the dialog.
                if (addr.Length < 12)
                {
                    addr = "10" + addr.PadLeft(10, '0');
                }
                addr = addr.Insert(2, "0000");
            }
            else if (this.comboBox1.Text == "13")
            {
                // Layout "13" puts three zeros after the first two characters: "123456789012"
                // becomes "120003456789012".
                addr = addr.Insert(2, "000");
            }
            else
            {
                // Any other layout, including an empty selection, puts "00" after the first two
                // characters: "123456789012" becomes "12003456789012", which is 14 hex digits or 7
                // bytes.
                addr = addr.Insert(2, "00");
            }

            // ShowDialog blocks until the dialog closes, and only then is strCollectorAddr read,
            // so the value reflects what the dialog held when it closed.
            SetDelay setdelay = new SetDelay();
            setdelay.StartPosition = FormStartPosition.CenterScreen;
            setdelay.ShowDialog();
            // An empty strCollectorAddr after the dialog closes means nothing is sent.
            if (!string.IsNullOrEmpty(setdelay.strCollectorAddr))
            {
                string strcollectoraddr = setdelay.strCollectorAddr;
                // The txt_code text is placed ahead of the dialog's frame and converted together
                // with it, so HexStringToByte must accept both parts as one hex string.
                strcollectoraddr = txt_code.Text.ToString() + strcollectoraddr;
                // The dialog text is converted as it stands, so any checksum and terminator the
                // device needs must already be part of it.
                byte[] sendbuffer = TypeConvert.HexStringToByte(strcollectoraddr);
                //串口发送
                comport.Write(sendbuffer, 0, sendbuffer.Length);
                //发送框显示
                txtSend.Text = string.Format("发送下发指令延时设置帧成功！");
                //接收框显示
                Log.Write(txtReceived, txtSend.Text, "发送");
                //16进制发送形式显示（加空格）
                string sendexcel = System.Text.RegularExpressions.Regex.Replace(strcollectoraddr, ".{2}", "$0 ");
                // The second log line holds the same hex with a space after each pair, for example
                // "68 12 00 " for "681200", with a trailing space.
                Log.Write(txtReceived, sendexcel, "发送");
                //接收定时显示
                timerReceived.Enabled = true;
                // timerReceived is enabled and sendTime records the moment of writing; both are
                // form fields, so a later send restarts them.
                sendTime = DateTime.Now;
            }
        }

        /// <summary>
        /// 下发指令延时请求帧
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void button34_Click(object sender, EventArgs e)
        {
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }
            if (comboBox1.Text != "12" && CollectAddr.Text.Length < 12)
            {
                MessageBox.Show("请完善终端地址！");
                CollectAddr.Focus();
                return;
            }
            string addr = CollectAddr.Text.ToString();
            // This address layout is repeated in each sender rather than shared, so a change to
            // the layout rules has to be made in every copy.
            if (this.comboBox1.Text == "12")
            {
                if (addr.Length < 12)
                {
                    addr = "10" + addr.PadLeft(10, '0');
                }
                addr = addr.Insert(2, "0000");
            }
            else if (this.comboBox1.Text == "13")
            {
                addr = addr.Insert(2, "000");
            }
            else
            {
                addr = addr.Insert(2, "00");
            }

            // The frame body is 68, the laid-out address and the fixed command bytes D9 E9 F9 C9
            // B9 FF. The next line removes the spaces in the literal so that the converter sees
            // only hex digits.
            string strcollectoraddr = "68" + addr + "  D9 E9 F9 C9 B9 FF";
            strcollectoraddr = strcollectoraddr.Replace(" ", "");
            byte[] sendbuffer = TypeConvert.HexStringToByte(strcollectoraddr);
            // The checksum covers every byte from 68 through the last command byte and goes into
            // the extra final slot of a buffer one byte longer. The txt_code prefix is added
            // later, so it is not part of the sum.
            byte checknum = Verify.GetVerifyFramesSum(sendbuffer);
            byte[] sendbuffer2 = new byte[(sendbuffer.Length + 1)];
            Array.Copy(sendbuffer, sendbuffer2, sendbuffer.Length);
            sendbuffer2[(sendbuffer2.Length - 1)] = checknum;
            // Converting back to hex text lets the 16 terminator and the prefix be joined as
            // strings. The Replace after it removes any spaces that ByteToHexString puts between
            // bytes.
            strcollectoraddr = TypeConvert.ByteToHexString(sendbuffer2) + "16";
            strcollectoraddr = strcollectoraddr.Replace(" ", "");
            // With address "12003456789012" the written bytes are 68, seven address bytes, six
            // command bytes, the checksum and 16, 16 bytes in all after the prefix.
            strcollectoraddr = txt_code.Text.ToString() + strcollectoraddr;

            // Prefix, frame, checksum and terminator are rebuilt into one buffer so they go out in
            // a single Write call.
            byte[] sendbuffer1 = TypeConvert.HexStringToByte(strcollectoraddr);
            //串口发送
            comport.Write(sendbuffer1, 0, sendbuffer1.Length);
            //发送框显示
            txtSend.Text = string.Format("发送  下发指令延时请求帧！");
            //接收框显示
            Log.Write(txtReceived, txtSend.Text, "发送");
            //16进制发送形式显示（加空格）
            string sendexcel = System.Text.RegularExpressions.Regex.Replace(strcollectoraddr, ".{2}", "$0 ");
            Log.Write(txtReceived, sendexcel, "发送");
            // Every fixed-frame sender resets rowIndex to zero before writing; the dialog-based
            // senders leave it unchanged.
            rowIndex = 0;
            //接收定时显示
            timerReceived.Enabled = true;
            sendTime = DateTime.Now;
            // Thread.Sleep runs on the thread that raised the click, so the window neither
            // repaints nor responds for 600 ms after the frame is written.
            System.Threading.Thread.Sleep(600);
        }

        /// <summary>
        /// Sends the time-read request with the command bytes 36 35 2F 00 after the address, then a
        /// checksum and 16, built the same way as the other fixed-frame senders.
        /// </summary>
        private void button35_Click(object sender, EventArgs e)
        {
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }
            if (comboBox1.Text != "12" && CollectAddr.Text.Length < 12)
            {
                MessageBox.Show("请完善终端地址！");
                CollectAddr.Focus();
                return;
            }
            string addr = CollectAddr.Text.ToString();
            if (this.comboBox1.Text == "12")
            {
                if (addr.Length < 12)
                {
                    addr = "10" + addr.PadLeft(10, '0');
                }
                addr = addr.Insert(2, "0000");
            }
            else if (this.comboBox1.Text == "13")
            {
                addr = addr.Insert(2, "000");
            }
            else
            {
                addr = addr.Insert(2, "00");
            }

            string strcollectoraddr = "68" + addr + "36 35 2F 00";
            strcollectoraddr = strcollectoraddr.Replace(" ", "");
            // With the default layout and address "123456789012", the body is 68 12 00 34 56 78 90
            // 12 36 35 2F 00, twelve bytes, before the checksum byte and 16 are appended.
            byte[] sendbuffer = TypeConvert.HexStringToByte(strcollectoraddr);
            byte checknum = Verify.GetVerifyFramesSum(sendbuffer);
            byte[] sendbuffer2 = new byte[(sendbuffer.Length + 1)];
            Array.Copy(sendbuffer, sendbuffer2, sendbuffer.Length);
            sendbuffer2[(sendbuffer2.Length - 1)] = checknum;
            strcollectoraddr = TypeConvert.ByteToHexString(sendbuffer2) + "16";
            strcollectoraddr = strcollectoraddr.Replace(" ", "");
            strcollectoraddr = txt_code.Text.ToString() + strcollectoraddr;

            byte[] sendbuffer1 = TypeConvert.HexStringToByte(strcollectoraddr);
            //串口发送
            comport.Write(sendbuffer1, 0, sendbuffer1.Length);
            //发送框显示
            txtSend.Text = string.Format("发送  时间读取帧！");
            //接收框显示
            Log.Write(txtReceived, txtSend.Text, "发送");
            //16进制发送形式显示（加空格）
            string sendexcel = System.Text.RegularExpressions.Regex.Replace(strcollectoraddr, ".{2}", "$0 ");
            Log.Write(txtReceived, sendexcel, "发送");
            rowIndex = 0;
            //接收定时显示
            timerReceived.Enabled = true;
            sendTime = DateTime.Now;

            System.Threading.Thread.Sleep(600);
        }

        /// <summary>
        /// Sends a time-setting frame whose data is six two-digit fields, from year to second,
        /// after the command bytes 35 34 1F 00. With cboTime checked the fields come from the
        /// system clock; otherwise they are parsed from txtTime. Both branches then build, checksum
        /// and send the frame the same way.
        /// </summary>
        private void button36_Click(object sender, EventArgs e)
        {
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }
            if (comboBox1.Text != "12" && CollectAddr.Text.Length < 12)
            {
                MessageBox.Show("请完善终端地址！");
                CollectAddr.Focus();
                return;
            }
            // Spaces are removed before the manual branch checks the length, so "25年03月07日
            // 09时05分30秒" still counts as 18 characters.
            string time = txtTime.Text.ToString();
            time = time.Replace(" ", "");
            if (cboTime.Checked)
            {
                // The clock is read once, so all six fields come from the same instant.
                DateTime dn = DateTime.Now;
                string a = dn.ToString("yyyy-MM-dd HH:mm:ss");

                // Fixed offsets into the "yyyy-MM-dd HH:mm:ss" text pick out each field.
                // Substring(2, 2) keeps only the last two digits of the year.
                string year = a.Substring(2, 2).PadLeft(2, '0');
                string month = a.Substring(5, 2).PadLeft(2, '0');
                string day = a.Substring(8, 2).PadLeft(2, '0');
                string hour = a.Substring(11, 2).PadLeft(2, '0');
                string fen = a.Substring(14, 2).PadLeft(2, '0');
                // The seconds are read from the end of the string, which in this format is the
                // same position as offset 17.
                string s = a.Substring(a.Length - 2, 2);

                // For example, "2025-03-07 09:05:30" becomes "250307090530", six BCD-style bytes
                // from year to second.
                a = year + month + day + hour + fen + s;
                // This branch lays out the address with its own copy of the layout code; strAddr
                // and the manual branch's strCollectorAddr follow the same rules.
                string strAddr = CollectAddr.Text.ToString();
                if (this.comboBox1.Text == "12")
                {
                    if (strAddr.Length < 12)
                    {
                        strAddr = "10" + strAddr.PadLeft(10, '0');
                    }
                    strAddr = strAddr.Insert(2, "0000");
                }
                else if (this.comboBox1.Text == "13")
                {
                    strAddr = strAddr.Insert(2, "000");
                }
                else
                {
                    strAddr = strAddr.Insert(2, "00");
                }

                // The spaces in the literals are removed next, leaving 68, the address, 35 34 1F
                // 00 and six time bytes as the frame body.
                string strcollectoraddr = "68 " + strAddr + " 35 34 1F 00" + a;
                strcollectoraddr = strcollectoraddr.Replace(" ", "");
                byte[] sendbuffer = TypeConvert.HexStringToByte(strcollectoraddr);
                byte checknum = Verify.GetVerifyFramesSum(sendbuffer);
                byte[] sendbuffer2 = new byte[(sendbuffer.Length + 1)];
                Array.Copy(sendbuffer, sendbuffer2, sendbuffer.Length);
                sendbuffer2[(sendbuffer2.Length - 1)] = checknum;
                strcollectoraddr = TypeConvert.ByteToHexString(sendbuffer2) + "16";
                strcollectoraddr = strcollectoraddr.Replace(" ", "");
                strcollectoraddr = txt_code.Text.ToString() + strcollectoraddr;

                byte[] sendbuffer1 = TypeConvert.HexStringToByte(strcollectoraddr);
                //串口发送
                comport.Write(sendbuffer1, 0, sendbuffer1.Length);
                //发送框显示
                txtSend.Text = string.Format("发送  时间设置帧成功！");
                //接收框显示
                Log.Write(txtReceived, txtSend.Text, "发送");
                //16进制发送形式显示（加空格）
                string sendexcel = System.Text.RegularExpressions.Regex.Replace(strcollectoraddr, ".{2}", "$0 ");
                Log.Write(txtReceived, sendexcel, "发送");
                rowIndex = 0;
                //接收定时显示
                timerReceived.Enabled = true;
                sendTime = DateTime.Now;

                System.Threading.Thread.Sleep(600);
            }
            else
            {
                // The manual text must be exactly 18 characters after spaces are removed and must
                // not be the bare placeholder. A two-digit year with all six unit characters, as
                // in "25年03月07日09时05分30秒", has that length.
                if (time == "年月日时分秒" || time.Length != 18)
                {
                    MessageBox.Show("请完善时间输入框!");
                    txtTime.Focus();
                    return;
                }
                // Each field is taken as the last two characters before its unit character: for
                // "25年03月07日09时05分30秒", Split('月')[0] is "25年03", which gives "03". If the unit
                // character is missing, Split returns the whole text and its last two characters
                // are used. A piece shorter than two characters makes Substring throw
                // ArgumentOutOfRangeException.
                string year = time.Split('年')[0];
                year = year.Substring(year.Length - 2, 2);
                string month = time.Split('月')[0];
                month = month.Substring(month.Length - 2, 2);
                string day = time.Split('日')[0];
                day = day.Substring(day.Length - 2, 2);
                string hour = time.Split('时')[0];
                hour = hour.Substring(hour.Length - 2, 2);
                string fen = time.Split('分')[0];
                fen = fen.Substring(fen.Length - 2, 2);
                string s = time.Split('秒')[0];
                s = s.Substring(s.Length - 2, 2);
                // The fields are joined with no separators, for example "250307090530", so each
                // decimal pair becomes one byte whose hex digits read as that number.
                time = year + month + day + hour + fen + s;
                string strCollectorAddr = CollectAddr.Text;
                if (this.comboBox1.Text == "12")
                {
                    if (strCollectorAddr.Length < 12)
                    {
                        strCollectorAddr = "10" + strCollectorAddr.PadLeft(10, '0');
                    }
                    strCollectorAddr = strCollectorAddr.Insert(2, "0000");
                }
                else if (this.comboBox1.Text == "13")
                {
                    strCollectorAddr = strCollectorAddr.Insert(2, "000");
                }
                else
                {
                    strCollectorAddr = strCollectorAddr.Insert(2, "00");
                }

                // The frame layout matches the clock branch; only the source of the time bytes
                // differs.
                string strcollectoraddr = "68 " + strCollectorAddr + " 35 34 1F 00" + time;
                strcollectoraddr = strcollectoraddr.Replace(" ", "");
                byte[] sendbuffer = TypeConvert.HexStringToByte(strcollectoraddr);
                byte checknum = Verify.GetVerifyFramesSum(sendbuffer);
                byte[] sendbuffer2 = new byte[(sendbuffer.Length + 1)];
                Array.Copy(sendbuffer, sendbuffer2, sendbuffer.Length);
                sendbuffer2[(sendbuffer2.Length - 1)] = checknum;
                strcollectoraddr = TypeConvert.ByteToHexString(sendbuffer2) + "16";
                strcollectoraddr = strcollectoraddr.Replace(" ", "");
                strcollectoraddr = txt_code.Text.ToString() + strcollectoraddr;

                byte[] sendbuffer1 = TypeConvert.HexStringToByte(strcollectoraddr);
                //串口发送
                comport.Write(sendbuffer1, 0, sendbuffer1.Length);
                //发送框显示
                txtSend.Text = string.Format("发送  时间设置帧成功！");
                //接收框显示
                Log.Write(txtReceived, txtSend.Text, "发送");
                //16进制发送形式显示（加空格）
                string sendexcel = System.Text.RegularExpressions.Regex.Replace(strcollectoraddr, ".{2}", "$0 ");
                Log.Write(txtReceived, sendexcel, "发送");
                rowIndex = 0;
                //接收定时显示
                timerReceived.Enabled = true;
                sendTime = DateTime.Now;

                System.Threading.Thread.Sleep(600);
            }
        }
        /// <summary>
        /// 读取射频卡相关数据
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void button37_Click(object sender, EventArgs e)
        {
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }
            if (comboBox1.Text != "12" && CollectAddr.Text.Length < 12)
            {
                MessageBox.Show("请完善终端地址！");
                CollectAddr.Focus();
                return;
            }
            string addr = CollectAddr.Text.ToString();
            if (this.comboBox1.Text == "12")
            {
                if (addr.Length < 12)
                {
                    addr = "10" + addr.PadLeft(10, '0');
                }
                addr = addr.Insert(2, "0000");
            }
            else if (this.comboBox1.Text == "13")
            {
                addr = addr.Insert(2, "000");
            }
            else
            {
                addr = addr.Insert(2, "00");
            }

            // The command bytes 55 04 91 5F 00 follow the address, and the checksum and 16 are
            // added as in the other fixed-frame senders.
            string strcollectoraddr = "68" + addr + "55 04 91 5F 00";
            strcollectoraddr = strcollectoraddr.Replace(" ", "");
            byte[] sendbuffer = TypeConvert.HexStringToByte(strcollectoraddr);
            byte checknum = Verify.GetVerifyFramesSum(sendbuffer);
            byte[] sendbuffer2 = new byte[(sendbuffer.Length + 1)];
            Array.Copy(sendbuffer, sendbuffer2, sendbuffer.Length);
            sendbuffer2[(sendbuffer2.Length - 1)] = checknum;
            strcollectoraddr = TypeConvert.ByteToHexString(sendbuffer2) + "16";
            strcollectoraddr = strcollectoraddr.Replace(" ", "");
            strcollectoraddr = txt_code.Text.ToString() + strcollectoraddr;

            byte[] sendbuffer1 = TypeConvert.HexStringToByte(strcollectoraddr);
            //串口发送
            comport.Write(sendbuffer1, 0, sendbuffer1.Length);
            //发送框显示
            txtSend.Text = string.Format("发送  读取射频卡相关数据！");
            //接收框显示
            Log.Write(txtReceived, txtSend.Text, "发送");
            //16进制发送形式显示（加空格）
            string sendexcel = System.Text.RegularExpressions.Regex.Replace(strcollectoraddr, ".{2}", "$0 ");
            Log.Write(txtReceived, sendexcel, "发送");
            rowIndex = 0;
            //接收定时显示
            timerReceived.Enabled = true;
            sendTime = DateTime.Now;

            System.Threading.Thread.Sleep(600);
        }

        private void button38_Click(object sender, EventArgs e)
        {

        }
        #endregion

        /// <summary>
        /// Lays out the address into the form field Addr instead of a local, then opens SetSIM and
        /// sends whatever hex frame the dialog leaves in strCollectorAddr, with the txt_code prefix
        /// in front. No checksum is added here, and the 600 ms sleep of the fixed-frame senders is
        /// absent.
        /// </summary>
        private void button39_Click(object sender, EventArgs e)
        {
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }
            if (comboBox1.Text != "12" && CollectAddr.Text.Length < 12)
            {
                MessageBox.Show("请完善终端地址！");
                CollectAddr.Focus();
                return;
            }
            // Addr is a form field, so the laid-out address stays on the form after this handler
            // returns, until something writes Addr again.
            Addr = CollectAddr.Text.ToString();
            if (this.comboBox1.Text == "12")
            {
                if (Addr.Length < 12)
                {
                    Addr = "10" + Addr.PadLeft(10, '0');
                }
                Addr = Addr.Insert(2, "0000");
            }
            else if (this.comboBox1.Text == "13")
            {
                Addr = Addr.Insert(2, "000");
            }
            else
            {
                Addr = Addr.Insert(2, "00");
            }
            //打开参数设置
            SetSIM setsim = new SetSIM();
            setsim.StartPosition = FormStartPosition.CenterScreen;
            setsim.ShowDialog();
            // Nothing is sent when the SIM dialog returns no frame. rowIndex is not reset on this
            // path.
            if (!string.IsNullOrEmpty(setsim.strCollectorAddr))
            {
                String strcollectoraddr = setsim.strCollectorAddr;
                strcollectoraddr = txt_code.Text.ToString() + strcollectoraddr;
                //字符串转换成16进制
                byte[] sendbuffer = TypeConvert.HexStringToByte(strcollectoraddr);
                //串口发送
                comport.Write(sendbuffer, 0, sendbuffer.Length);
                //发送框显示
                txtSend.Text = string.Format("发送SIM 卡设置帧成功！");
                //接收框显示
                Log.Write(txtReceived, txtSend.Text, "发送");
                //16进制发送形式显示（加空格）
                string sendexcel = System.Text.RegularExpressions.Regex.Replace(strcollectoraddr, ".{2}", "$0 ");
                Log.Write(txtReceived, sendexcel, "发送");
                //接收定时显示
                timerReceived.Enabled = true;
                sendTime = DateTime.Now;
            }
        }

        private void button40_Click(object sender, EventArgs e)
        {
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }
            if (comboBox1.Text != "12" && CollectAddr.Text.Length < 12)
            {
                MessageBox.Show("请完善终端地址！");
                CollectAddr.Focus();
                return;
            }
            string addr = CollectAddr.Text.ToString();
            if (this.comboBox1.Text == "12")
            {
                if (addr.Length < 12)
                {
                    addr = "10" + addr.PadLeft(10, '0');
                }
                addr = addr.Insert(2, "0000");
            }
            else if (this.comboBox1.Text == "13")
            {
                addr = addr.Insert(2, "000");
            }
            else
            {
                addr = addr.Insert(2, "00");
            }
            // The SIM read request uses the command bytes C5 5C A1 47 00 FF, followed by the
            // checksum and 16.
            string strcollectoraddr = "68" + addr + "C5 5C A1 47 00 FF";
            strcollectoraddr = strcollectoraddr.Replace(" ", "");
            byte[] sendbuffer = TypeConvert.HexStringToByte(strcollectoraddr);
            //添加校验参数
            byte checknum = Verify.GetVerifyFramesSum(sendbuffer);
            byte[] sendbuffer2 = new byte[(sendbuffer.Length + 1)];
            Array.Copy(sendbuffer, sendbuffer2, sendbuffer.Length);
            sendbuffer2[(sendbuffer2.Length - 1)] = checknum;
            strcollectoraddr = TypeConvert.ByteToHexString(sendbuffer2) + "16";
            strcollectoraddr = strcollectoraddr.Replace(" ", "");
            strcollectoraddr = txt_code.Text.ToString() + strcollectoraddr;

            byte[] sendbuffer1 = TypeConvert.HexStringToByte(strcollectoraddr);
            //串口发送
            comport.Write(sendbuffer1, 0, sendbuffer1.Length);
            //发送框显示
            txtSend.Text = string.Format("发送  SIM卡读取帧！");
            //接收框显示
            Log.Write(txtReceived, txtSend.Text, "发送");
            //16进制发送形式显示（加空格）
            string sendexcel = System.Text.RegularExpressions.Regex.Replace(strcollectoraddr, ".{2}", "$0 ");
            Log.Write(txtReceived, sendexcel, "发送");
            rowIndex = 0;
            //接收定时显示
            timerReceived.Enabled = true;
            sendTime = DateTime.Now;

            System.Threading.Thread.Sleep(600);
        }

        private void button41_Click(object sender, EventArgs e)
        {
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }
            if (comboBox1.Text != "12" && CollectAddr.Text.Length < 12)
            {
                MessageBox.Show("请完善终端地址！");
                CollectAddr.Focus();
                return;
            }
            string addr = CollectAddr.Text.ToString();
            if (this.comboBox1.Text == "12")
            {
                if (addr.Length < 12)
                {
                    addr = "10" + addr.PadLeft(10, '0');
                }
                addr = addr.Insert(2, "0000");
            }
            else if (this.comboBox1.Text == "13")
            {
                addr = addr.Insert(2, "000");
            }
            else
            {
                addr = addr.Insert(2, "00");
            }
            // The NB parameter read uses the command bytes 16 17 18 19 00. The leading 16 here is
            // ordinary data inside the checksum range and is not the terminator.
            string strcollectoraddr = "68" + addr + "16 17 18 19 00";
            strcollectoraddr = strcollectoraddr.Replace(" ", "");
            byte[] sendbuffer = TypeConvert.HexStringToByte(strcollectoraddr);
            byte checknum = Verify.GetVerifyFramesSum(sendbuffer);
            byte[] sendbuffer2 = new byte[(sendbuffer.Length + 1)];
            Array.Copy(sendbuffer, sendbuffer2, sendbuffer.Length);
            sendbuffer2[(sendbuffer2.Length - 1)] = checknum;
            strcollectoraddr = TypeConvert.ByteToHexString(sendbuffer2) + "16";
            strcollectoraddr = strcollectoraddr.Replace(" ", "");
            strcollectoraddr = txt_code.Text.ToString() + strcollectoraddr;

            byte[] sendbuffer1 = TypeConvert.HexStringToByte(strcollectoraddr);
            //串口发送
            comport.Write(sendbuffer1, 0, sendbuffer1.Length);
            //发送框显示
            txtSend.Text = string.Format("发送  读取NB参数命令！");
            //接收框显示
            Log.Write(txtReceived, txtSend.Text, "发送");
            //16进制发送形式显示（加空格）
            string sendexcel = System.Text.RegularExpressions.Regex.Replace(strcollectoraddr, ".{2}", "$0 ");
            Log.Write(txtReceived, sendexcel, "发送");
            rowIndex = 0;
            //接收定时显示
            timerReceived.Enabled = true;
            sendTime = DateTime.Now;

            System.Threading.Thread.Sleep(600);
        }

        private void groupBox6_Enter(object sender, EventArgs e)
        {

        }

        /// <summary>
        /// Works like button39_Click but opens SetParams: the address is laid out into Addr, and
        /// the dialog's frame text is sent as returned with only the txt_code prefix in front.
        /// </summary>
        private void button42_Click(object sender, EventArgs e)
        {
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }
            if (comboBox1.Text != "12" && CollectAddr.Text.Length < 12)
            {
                MessageBox.Show("请完善终端地址！");
                CollectAddr.Focus();
                return;
            }
            Addr = CollectAddr.Text.ToString();
            if (this.comboBox1.Text == "12")
            {
                if (Addr.Length < 12)
                {
                    Addr = "10" + Addr.PadLeft(10, '0');
                }
                Addr = Addr.Insert(2, "0000");
            }
            else if (this.comboBox1.Text == "13")
            {
                Addr = Addr.Insert(2, "000");
            }
            else
            {
                Addr = Addr.Insert(2, "00");
            }
            //打开参数设置
            SetParams setparams = new SetParams();
            setparams.StartPosition = FormStartPosition.CenterScreen;
            setparams.ShowDialog();
            // An empty or null strCollectorAddr sends nothing and leaves timerReceived and
            // sendTime as they were.
            if (!string.IsNullOrEmpty(setparams.strCollectorAddr))
            {
                String strcollectoraddr = setparams.strCollectorAddr;
                strcollectoraddr = txt_code.Text.ToString() + strcollectoraddr;
                //string转byte
                byte[] sendbuffer = TypeConvert.HexStringToByte(strcollectoraddr);
                //串口发送
                comport.Write(sendbuffer, 0, sendbuffer.Length);
                txtSend.Text = string.Format("发送水表参数设置帧成功！");
                Log.Write(txtReceived, txtSend.Text, "发送");
                // Same spacing as the other senders: a space goes after each two hex characters
                // before the text is logged.
                string sendexcel = System.Text.RegularExpressions.Regex.Replace(strcollectoraddr, ".{2}", "$0 ");
                Log.Write(txtReceived, sendexcel, "发送");
                //接收定时显示
                timerReceived.Enabled = true;
                sendTime = DateTime.Now;
            }
        }

        private void groupBox7_Enter(object sender, EventArgs e)
        {

        }

        private void skinButton42_Click(object sender, EventArgs e)
        {
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }
            if (comboBox1.Text != "12" && CollectAddr.Text.Length < 12)
            {
                MessageBox.Show("请完善终端地址！");
                CollectAddr.Focus();
                return;
            }
            string addr = CollectAddr.Text.ToString();
            if (this.comboBox1.Text == "12")
            {
                if (addr.Length < 12)
                {
                    addr = "10" + addr.PadLeft(10, '0');
                }
                addr = addr.Insert(2, "0000");
            }
            else if (this.comboBox1.Text == "13")
            {
                addr = addr.Insert(2, "000");
            }
            else
            {
                addr = addr.Insert(2, "00");
            }
            // The history read uses the five command bytes E0 E1 E2 E3 E4, so with the default
            // layout the frame after the prefix is 1 + 7 + 5 + 1 + 1 = 15 bytes.
            string strcollectoraddr = "68" + addr + "E0 E1 E2 E3 E4";
            strcollectoraddr = strcollectoraddr.Replace(" ", "");
            byte[] sendbuffer = TypeConvert.HexStringToByte(strcollectoraddr);
            //添加校验参数
            byte checknum = Verify.GetVerifyFramesSum(sendbuffer);
            byte[] sendbuffer2 = new byte[(sendbuffer.Length + 1)];
            Array.Copy(sendbuffer, sendbuffer2, sendbuffer.Length);
            sendbuffer2[(sendbuffer2.Length - 1)] = checknum;
            strcollectoraddr = TypeConvert.ByteToHexString(sendbuffer2) + "16";
            strcollectoraddr = strcollectoraddr.Replace(" ", "");
            strcollectoraddr = txt_code.Text.ToString() + strcollectoraddr;

            byte[] sendbuffer1 = TypeConvert.HexStringToByte(strcollectoraddr);
            //串口发送
            comport.Write(sendbuffer1, 0, sendbuffer1.Length);
            //发送框显示
            txtSend.Text = string.Format("发送  历史数据读取帧！");
            //接收框显示
            Log.Write(txtReceived, txtSend.Text, "发送");
            //16进制发送形式显示（加空格）
            string sendexcel = System.Text.RegularExpressions.Regex.Replace(strcollectoraddr, ".{2}", "$0 ");
            Log.Write(txtReceived, sendexcel, "发送");
            rowIndex = 0;
            //接收定时显示
            timerReceived.Enabled = true;
            sendTime = DateTime.Now;

            System.Threading.Thread.Sleep(600);
        }

        /// <summary>
        /// This sender differs from the others. It checks the address before the port, requires at
        /// least 14 characters under every layout, and ignores comboBox1. The CollectCode text
        /// takes the place of the layout zeros.
        /// </summary>
        private void skinButton54_Click(object sender, EventArgs e)
        {
            if (CollectAddr.Text == "" || CollectAddr.Text.Length < 14)
            {
                MessageBox.Show("请完善终端地址！");
                CollectAddr.Focus();
                return;
            }
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }
            string addr = CollectAddr.Text.ToString();

            // The code goes after the first two address characters: "12345678901234" with code
            // "AB" becomes "12AB345678901234".
            addr = addr.Insert(2, CollectCode.Text.ToString());

            // The command bytes 90 80 70 60 50 are written without spaces. The Replace that
            // follows still removes any spaces typed into CollectAddr or CollectCode.
            string strcollectoraddr = "68" + addr + "9080706050";
            strcollectoraddr = strcollectoraddr.Replace(" ", "");
            byte[] sendbuffer = TypeConvert.HexStringToByte(strcollectoraddr);
            //添加校验参数
            byte checknum = Verify.GetVerifyFramesSum(sendbuffer);
            byte[] sendbuffer2 = new byte[(sendbuffer.Length + 1)];
            Array.Copy(sendbuffer, sendbuffer2, sendbuffer.Length);
            sendbuffer2[(sendbuffer2.Length - 1)] = checknum;
            strcollectoraddr = TypeConvert.ByteToHexString(sendbuffer2) + "16";
            strcollectoraddr = strcollectoraddr.Replace(" ", "");
            strcollectoraddr = txt_code.Text.ToString() + strcollectoraddr;

            byte[] sendbuffer1 = TypeConvert.HexStringToByte(strcollectoraddr);
            //串口发送
            comport.Write(sendbuffer1, 0, sendbuffer1.Length);
            //发送框显示
            txtSend.Text = string.Format("发送综合参数读取帧");
            //接收框显示
            Log.Write(txtReceived, txtSend.Text, "发送");
            //16进制发送形式显示（加空格）
            string sendexcel = System.Text.RegularExpressions.Regex.Replace(strcollectoraddr, ".{2}", "$0 ");
            Log.Write(txtReceived, sendexcel, "发送");
            rowIndex = 0;
            //接收定时显示
            timerReceived.Enabled = true;
            sendTime = DateTime.Now;

            System.Threading.Thread.Sleep(600);
        }

        private void skinButton50_Click(object sender, EventArgs e)
        {
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }
            if (comboBox1.Text != "12" && CollectAddr.Text.Length < 12)
            {
                MessageBox.Show("请完善终端地址！");
                CollectAddr.Focus();
                return;
            }
            string addr = CollectAddr.Text.ToString();
            if (this.comboBox1.Text == "12")
            {
                if (addr.Length < 12)
                {
                    addr = "10" + addr.PadLeft(10, '0');
                }
                addr = addr.Insert(2, "0000");
            }
            else if (this.comboBox1.Text == "13")
            {
                addr = addr.Insert(2, "000");
            }
            else
            {
                addr = addr.Insert(2, "00");
            }
            // The sampling-board information read uses the command bytes 10 11 12 13 14.
            string strcollectoraddr = "68" + addr + "10 11 12 13 14";
            strcollectoraddr = strcollectoraddr.Replace(" ", "");
            byte[] sendbuffer = TypeConvert.HexStringToByte(strcollectoraddr);
            //添加校验参数
            byte checknum = Verify.GetVerifyFramesSum(sendbuffer);
            byte[] sendbuffer2 = new byte[(sendbuffer.Length + 1)];
            Array.Copy(sendbuffer, sendbuffer2, sendbuffer.Length);
            sendbuffer2[(sendbuffer2.Length - 1)] = checknum;
            strcollectoraddr = TypeConvert.ByteToHexString(sendbuffer2) + "16";
            strcollectoraddr = strcollectoraddr.Replace(" ", "");
            strcollectoraddr = txt_code.Text.ToString() + strcollectoraddr;

            byte[] sendbuffer1 = TypeConvert.HexStringToByte(strcollectoraddr);
            //串口发送
            comport.Write(sendbuffer1, 0, sendbuffer1.Length);
            //发送框显示
            txtSend.Text = string.Format("发送无磁采样板信息读取帧");
            //接收框显示
            Log.Write(txtReceived, txtSend.Text, "发送");
            //16进制发送形式显示（加空格）
            string sendexcel = System.Text.RegularExpressions.Regex.Replace(strcollectoraddr, ".{2}", "$0 ");
            Log.Write(txtReceived, sendexcel, "发送");
            rowIndex = 0;
            //接收定时显示
            timerReceived.Enabled = true;
            sendTime = DateTime.Now;

            System.Threading.Thread.Sleep(600);
        }

        /// <summary>
        /// 2位倒序
        /// </summary>
        /// <param name="str">传入字符串</param>
        /// <returns></returns>
        private string Reverse(string str)
        {
            // Reverses the order of two-character groups, reading pairs from the end: "123456"
            // gives "563412". An odd-length input loses its last character ("12345" gives "3412"),
            // and an empty string gives an empty result.
            int strlen = str.Length;
            string strhex = "";
            // i counts pairs down from strlen / 2 to 1, so pair i starts at character (i - 1) * 2.
            for (int i = strlen / 2; i != 0; i--)
            {
                strhex += str.Substring((i - 1) * 2, 2);
            }
            return strhex;
        }

        /// <summary>
        /// 16进制转int
        /// </summary>
        /// <param name="hexstr"></param>
        /// <returns></returns>
        public string ConvertHexToSIntStr(string hexstr)
        {
            // Only a lowercase "0x" prefix is stripped before the checks below.
            if (hexstr.StartsWith("0x"))
            {
                hexstr = hexstr.Substring(2);
            }
            // Empty text, or more than 16 hex digits, gives null instead of a number.
            if (hexstr.Length > 16 || string.IsNullOrEmpty(hexstr))
            {
                return null;
            }
            // The number of digits chooses the integer width, and every width is signed. "FFFF" (4
            // digits) parses as Int16 and gives "-1", "FFFFFFFF" parses as Int32 and also gives
            // "-1", and "10000" (5 digits) gives "65536". Nine to sixteen digits use Int64.
            if (hexstr.Length > 8)
            {
                return Convert.ToInt64(hexstr, 16).ToString();
            }
            else if (hexstr.Length > 4)
            {
                return Convert.ToInt32(hexstr, 16).ToString();
            }
            else
            {
                return Convert.ToInt16(hexstr, 16).ToString();
            }
        }
        /// <summary>
        /// 进行数值转换
        /// </summary>
        /// <param name="str"></param>
        /// <returns></returns>
        private decimal ConvertTodouble(string str)
        {
            // The hex text is parsed as a signed 32-bit value: more than eight significant digits
            // raises OverflowException, and "FFFFFFFF" becomes -1.
            str = Convert.ToInt32(str, 16).ToString();
            if (Convert.ToDecimal(str) == 0)
            {
                return 0;
            }
            else
            {
                // A nonzero value is divided by 1000 and rounded to three places: "1A2B" is 6699
                // and returns 6.699, and "FFFFFFFF" returns -0.001.
                return Math.Round(Convert.ToDecimal(str) / 1000, 3);
            }
        }

        /// <summary>
        /// Builds and sends the same bytes, with the same log text, as skinButton50_Click; the two
        /// handlers differ only in the control that raises them.
        /// </summary>
        private void skinButton43_Click(object sender, EventArgs e)
        {
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }
            if (comboBox1.Text != "12" && CollectAddr.Text.Length < 12)
            {
                MessageBox.Show("请完善终端地址！");
                CollectAddr.Focus();
                return;
            }
            string addr = CollectAddr.Text.ToString();
            if (this.comboBox1.Text == "12")
            {
                if (addr.Length < 12)
                {
                    addr = "10" + addr.PadLeft(10, '0');
                }
                addr = addr.Insert(2, "0000");
            }
            else if (this.comboBox1.Text == "13")
            {
                addr = addr.Insert(2, "000");
            }
            else
            {
                addr = addr.Insert(2, "00");
            }
            string strcollectoraddr = "68" + addr + "10 11 12 13 14";
            strcollectoraddr = strcollectoraddr.Replace(" ", "");
            byte[] sendbuffer = TypeConvert.HexStringToByte(strcollectoraddr);
            //添加校验参数
            byte checknum = Verify.GetVerifyFramesSum(sendbuffer);
            byte[] sendbuffer2 = new byte[(sendbuffer.Length + 1)];
            Array.Copy(sendbuffer, sendbuffer2, sendbuffer.Length);
            sendbuffer2[(sendbuffer2.Length - 1)] = checknum;
            strcollectoraddr = TypeConvert.ByteToHexString(sendbuffer2) + "16";
            strcollectoraddr = strcollectoraddr.Replace(" ", "");
            strcollectoraddr = txt_code.Text.ToString() + strcollectoraddr;
            byte[] sendbuffer1 = TypeConvert.HexStringToByte(strcollectoraddr);
            //串口发送
            comport.Write(sendbuffer1, 0, sendbuffer1.Length);
            //发送框显示
            txtSend.Text = string.Format("发送无磁采样板信息读取帧");
            //接收框显示
            Log.Write(txtReceived, txtSend.Text, "发送");
            //16进制发送形式显示（加空格）
            string sendexcel = System.Text.RegularExpressions.Regex.Replace(strcollectoraddr, ".{2}", "$0 ");
            Log.Write(txtReceived, sendexcel, "发送");
            rowIndex = 0;
            //接收定时显示
            timerReceived.Enabled = true;
            sendTime = DateTime.Now;

            System.Threading.Thread.Sleep(600);
        }

        private void CollectAddr_Leave(object sender, EventArgs e)
        {
        }
        private void checkNormal_CheckedChanged(object sender, EventArgs e)
        {
        }

        private void checkScan_CheckedChanged(object sender, EventArgs e)
        {
        }

        private void checkUpLoad_CheckedChanged(object sender, EventArgs e)
        {
        }

        private void CollectAddr_KeyDown(object sender, KeyEventArgs e)
        {

        }

        /// <summary>
        /// Filters keystrokes: Handled = true throws the character away, and false lets it through.
        /// Ctrl+V (22), Ctrl+C (3), 'F', 'f', the digits 0 to 9, backspace, '.', Enter and
        /// uppercase 'A' pass. Every other character, including lowercase 'a' and the letters B to
        /// E, is blocked.
        /// </summary>
        private void txt_oldAdress_KeyPress(object sender, KeyPressEventArgs e)
        {
            //是否可以输入复制过来的字符
            if (e.KeyChar == 22 || e.KeyChar == 3 || e.KeyChar == 'F' || e.KeyChar == 'f')
            {
                e.Handled = false;
                return;
            }
            if ((e.KeyChar >= 48 && e.KeyChar <= 57))
            {
                e.Handled = false;
            }
            else
            {
                if (e.KeyChar == 8) //退格键
                {
                    e.Handled = false;
                }
                else if (e.KeyChar == 46) //点键
                {
                    e.Handled = false;
                }
                else if (e.KeyChar == 13) //回车键
                {
                    e.Handled = false;
                }
                else if (e.KeyChar == 65) //A键
                {
                    e.Handled = false;
                }
                else
                {
                    e.Handled = true;
                }
            }

        }

        private void checkBox1_CheckedChanged(object sender, EventArgs e)
        {

        }

        private void checkBox1_Click(object sender, EventArgs e)
        {
            // Each click fills txtTime with the current time in the pattern "yy-MM-ddHH:mm:ss",
            // for example "25-03-0709:05:30", whatever checked state the box ends up in.
            txtTime.Text = DateTime.Now.ToString("yy-MM-ddHH:mm:ss");
        }

        private void skinButton44_Click(object sender, EventArgs e)
        {
           
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }
            if (comboBox1.Text != "12" && CollectAddr.Text.Length < 12)
            {
                MessageBox.Show("请完善终端地址！");
                CollectAddr.Focus();
                return;
            }
            string addr = CollectAddr.Text.ToString();
            if (this.comboBox1.Text == "12")
            {
                if (addr.Length < 12)
                {
                    addr = "10" + addr.PadLeft(10, '0');
                }
                addr = addr.Insert(2, "0000");
            }
            else if (this.comboBox1.Text == "13")
            {
                addr = addr.Insert(2, "000");
            }
            else
            {
                addr = addr.Insert(2, "00");
            }
            // The reset command bytes 11 1F 02 03 14 are written without spaces. With the default
            // layout the body is 68, seven address bytes and these five bytes, followed by the
            // checksum and 16.
            string strcollectoraddr = "68" + addr + "111F020314";
            strcollectoraddr = strcollectoraddr.Replace(" ", "");
            byte[] sendbuffer = TypeConvert.HexStringToByte(strcollectoraddr);
            //添加校验参数
            byte checknum = Verify.GetVerifyFramesSum(sendbuffer);
            byte[] sendbuffer2 = new byte[(sendbuffer.Length + 1)];
            Array.Copy(sendbuffer, sendbuffer2, sendbuffer.Length);
            sendbuffer2[(sendbuffer2.Length - 1)] = checknum;
            strcollectoraddr = TypeConvert.ByteToHexString(sendbuffer2) + "16";
            strcollectoraddr = strcollectoraddr.Replace(" ", "");
            strcollectoraddr = txt_code.Text.ToString() + strcollectoraddr;

            byte[] sendbuffer1 = TypeConvert.HexStringToByte(strcollectoraddr);
            //串口发送
            comport.Write(sendbuffer1, 0, sendbuffer1.Length);
            //发送框显示
            txtSend.Text = string.Format("发送无磁模块复位命令");
            //接收框显示
            Log.Write(txtReceived, txtSend.Text, "发送");
            //16进制发送形式显示（加空格）
            string sendexcel = System.Text.RegularExpressions.Regex.Replace(strcollectoraddr, ".{2}", "$0 ");
            Log.Write(txtReceived, sendexcel, "发送");
            rowIndex = 0;
            //接收定时显示
            timerReceived.Enabled = true;
            sendTime = DateTime.Now;

            System.Threading.Thread.Sleep(600);
        }

        /// <summary>
        /// Checks the address before the port and requires at least 12 characters under every
        /// layout, layout "12" included. A short address that layout "12" would otherwise pad is
        /// therefore rejected here.
        /// </summary>
        private void skinButton47_Click(object sender, EventArgs e)
        {
            if (CollectAddr.Text == "" || CollectAddr.Text.Length < 12)
            {
                MessageBox.Show("请完善终端地址！");
                CollectAddr.Focus();
                return;
            }
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }
            string addr = CollectAddr.Text.ToString();
            if (this.comboBox1.Text == "12")
            {
                if (addr.Length < 12)
                {
                    addr = "10" + addr.PadLeft(10, '0');
                }
                addr = addr.Insert(2, "0000");
            }
            else if (this.comboBox1.Text == "13")
            {
                addr = addr.Insert(2, "000");
            }
            else
            {
                addr = addr.Insert(2, "00");
            }
            // The forward cumulative flow read uses the command bytes 03 03 90 1F 01;
            // skinButton46_Click sends the same frame with a final 02.
            string strcollectoraddr = "68" + addr + "0303901F01";
            strcollectoraddr = strcollectoraddr.Replace(" ", "");
            byte[] sendbuffer = TypeConvert.HexStringToByte(strcollectoraddr);
            //添加校验参数
            byte checknum = Verify.GetVerifyFramesSum(sendbuffer);
            byte[] sendbuffer2 = new byte[(sendbuffer.Length + 1)];
            Array.Copy(sendbuffer, sendbuffer2, sendbuffer.Length);
            sendbuffer2[(sendbuffer2.Length - 1)] = checknum;
            strcollectoraddr = TypeConvert.ByteToHexString(sendbuffer2) + "16";
            strcollectoraddr = strcollectoraddr.Replace(" ", "");
            strcollectoraddr = txt_code.Text.ToString() + strcollectoraddr;

            byte[] sendbuffer1 = TypeConvert.HexStringToByte(strcollectoraddr);
            //串口发送
            comport.Write(sendbuffer1, 0, sendbuffer1.Length);
            //发送框显示
            txtSend.Text = string.Format("发送正向累计流量读取帧");
            //接收框显示
            Log.Write(txtReceived, txtSend.Text, "发送");
            //16进制发送形式显示（加空格）
            string sendexcel = System.Text.RegularExpressions.Regex.Replace(strcollectoraddr, ".{2}", "$0 ");
            Log.Write(txtReceived, sendexcel, "发送");
            rowIndex = 0;
            //接收定时显示
            timerReceived.Enabled = true;
            sendTime = DateTime.Now;

            System.Threading.Thread.Sleep(600);
        }

        /// <summary>
        /// Has the same checks, layout and framing as skinButton47_Click; only the last command
        /// byte, 02, and the log text differ.
        /// </summary>
        private void skinButton46_Click(object sender, EventArgs e)
        {
            if (CollectAddr.Text == "" || CollectAddr.Text.Length < 12)
            {
                MessageBox.Show("请完善终端地址！");
                CollectAddr.Focus();
                return;
            }
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }
            string addr = CollectAddr.Text.ToString();
            if (this.comboBox1.Text == "12")
            {
                if (addr.Length < 12)
                {
                    addr = "10" + addr.PadLeft(10, '0');
                }
                addr = addr.Insert(2, "0000");
            }
            else if (this.comboBox1.Text == "13")
            {
                addr = addr.Insert(2, "000");
            }
            else
            {
                addr = addr.Insert(2, "00");
            }
            string strcollectoraddr = "68" + addr + "0303901F02";
            strcollectoraddr = strcollectoraddr.Replace(" ", "");
            byte[] sendbuffer = TypeConvert.HexStringToByte(strcollectoraddr);
            //添加校验参数
            byte checknum = Verify.GetVerifyFramesSum(sendbuffer);
            byte[] sendbuffer2 = new byte[(sendbuffer.Length + 1)];
            Array.Copy(sendbuffer, sendbuffer2, sendbuffer.Length);
            sendbuffer2[(sendbuffer2.Length - 1)] = checknum;
            strcollectoraddr = TypeConvert.ByteToHexString(sendbuffer2) + "16";
            strcollectoraddr = strcollectoraddr.Replace(" ", "");
            strcollectoraddr = txt_code.Text.ToString() + strcollectoraddr;

            byte[] sendbuffer1 = TypeConvert.HexStringToByte(strcollectoraddr);
            //串口发送
            comport.Write(sendbuffer1, 0, sendbuffer1.Length);
            //发送框显示
            txtSend.Text = string.Format("发送反向累计流量读取帧");
            //接收框显示
            Log.Write(txtReceived, txtSend.Text, "发送");
            //16进制发送形式显示（加空格）
            string sendexcel = System.Text.RegularExpressions.Regex.Replace(strcollectoraddr, ".{2}", "$0 ");
            Log.Write(txtReceived, sendexcel, "发送");
            rowIndex = 0;
            //接收定时显示
            timerReceived.Enabled = true;
            sendTime = DateTime.Now;

            System.Threading.Thread.Sleep(600);
        }
    }
}
