/*
 * Builds hex command frames for meters and modules and writes them to the serial port comport,
 * logging each send into txtReceived. The inputs are the address, vendor code, meter type and
 * reading fields. Most handlers follow one path: check the port caption and inputs, assemble a hex
 * string that starts with 68, strip spaces, and convert it to bytes. They then append the byte
 * from Verify.GetVerifyFramesSum and the 16 end marker, prefix txt_code, convert again and write.
 * The frame address is taken from CollectAddr and CollectCode as typed, from
 * Analysis.AddressTranslation, or from a local padding rule keyed on comboBox1. Dialog handlers
 * store the padded address in the shared Addr field before opening a dialog, then send whatever
 * frame the dialog returns in strCollectorAddr. After each write, handlers enable timerReceived
 * and stamp sendTime, and most also reset rowIndex.
 */
using CCWin.SkinControl;
using serialport.Properties;
using System;
using System.Data.SqlClient;
using System.IO.Ports;
using System.ServiceProcess;
using System.Text.RegularExpressions;
using System.Threading;
using System.Windows.Forms;

namespace serialport
{
    public partial class Form1 : Form
    {
        #region 阀控阀
        /// <summary>
        /// NB开阀
        /// </summary>
        private void button19_Click(object sender, EventArgs e)
        {

            // The terminal address must be exactly 12 characters and the vendor code exactly 4,
            // because both are pasted straight into the frame as hex text.
            if (CollectAddr.Text == "" || CollectCode.Text == "" || CollectAddr.Text.Length != 12 || CollectCode.Text.Length != 4)
            {
                // The input check runs before the port check, so when both fail only this message
                // appears and focus moves to CollectAddr.
                MessageBox.Show("请完善终端地址和厂商代码");
                CollectAddr.Focus();
                return;
            }
            // Here the address is used exactly as typed, with no meter-type padding and no
            // AddressTranslation, unlike the handlers further down.
            string adress = CollectAddr.Text.ToString();
            string code = CollectCode.Text.ToString();

            // The button caption is the only open-port check here; while it still reads "打开端口",
            // the port is treated as closed and nothing is written.
            if (btnOpenCom.Text == "打开端口")
            {
                // Returning here leaves timerReceived, rowIndex and sendTime untouched, so an
                // earlier wait for a reply is not disturbed.
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }

            // Frame body is 68, CA, then the 12-character address and the 4-character code, then
            // 5555 for open (the close handler uses AAAA).
            string sendStr = "68 CA" + adress + code + "5555";

            // Spaces are stripped before hex conversion so that only the digit pairs become bytes.
            sendStr = sendStr.Replace(" ", "");

            // At two hex digits per byte, the open frame gives 12 bytes here: 68, CA, six address
            // bytes, two code bytes and 55 55.
            byte[] buffer = TypeConvert.HexStringToByte(sendStr);
            // The checksum covers every byte from the leading 68 up to the last data byte.
            byte verify = Verify.GetVerifyFramesSum(buffer);
            // buffer2 is one byte longer so the checksum fits after the copied data; for the
            // 12-byte open frame it is 13 bytes.
            byte[] buffer2 = new byte[buffer.Length + 1];
            Array.Copy(buffer, buffer2, buffer.Length);
            // The checksum byte goes after the data and before the 16 end marker.
            buffer2[buffer2.Length - 1] = verify;
            // The bytes are turned back into text so that the 16 marker and the txt_code prefix
            // can be joined as strings; the next Replace drops any spaces between the byte pairs.
            sendStr = TypeConvert.ByteToHexString(buffer2) + "16";
            sendStr = sendStr.Replace(" ", "");
            // The txt_code prefix is added after the checksum, so it is never part of the summed
            // bytes.
            sendStr = this.txt_code.Text.ToString() + sendStr;
            //写入数据
            byte[] sendBuf = TypeConvert.HexStringToByte(sendStr);
            // SerialPort.Write throws InvalidOperationException if the port is not open, and
            // TimeoutException if WriteTimeout elapses. Either way nothing below runs, so neither
            // the log nor the receive state changes.
            comport.Write(sendBuf, 0, sendBuf.Length);
            //记录发送日志
            this.txtSend.Text = "发送 " + sendStr + " NB开阀！";
            // Two log entries are made per send: the readable status first, then the same frame
            // split into byte pairs.
            Log.Write(this.txtReceived, this.txtSend.Text, "发送");
            //记录发送日志16进制
            string testStr = Regex.Replace(sendStr, ".{2}", "$0 ");
            Log.Write(this.txtReceived, testStr, "发送");

            // Resets rowIndex, enables timerReceived and stamps sendTime so the receive side
            // starts fresh for this frame.
            rowIndex = 0;
            timerReceived.Enabled = true;
            sendTime = DateTime.Now;

            // This blocks the UI thread for 600 ms after every send.
            Thread.Sleep(600);

        }


        /// <summary>
        /// NB关阀
        /// </summary>
        private void button20_Click(object sender, EventArgs e)
        {

            // Validation, port check and frame assembly match the open handler; only the data
            // bytes and the log text differ.
            if (CollectAddr.Text == "" || CollectCode.Text == "" || CollectAddr.Text.Length != 12 || CollectCode.Text.Length != 4)
            {
                MessageBox.Show("请完善终端地址和厂商代码");
                CollectAddr.Focus();
                return;
            }
            string adress = CollectAddr.Text.ToString();
            string code = CollectCode.Text.ToString();

            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }

            // Same frame layout as the open command; only the trailing AAAA differs from the 5555
            // used to open.
            string sendStr = "68 CA" + adress + code + "AAAA";

            sendStr = sendStr.Replace(" ", "");

            // Trace for the close frame: 68, CA, six address bytes, two code bytes and AA AA give
            // 12 bytes. The checksum makes 13 and the 16 marker 14, before the txt_code prefix.
            byte[] buffer = TypeConvert.HexStringToByte(sendStr);
            byte verify = Verify.GetVerifyFramesSum(buffer);
            byte[] buffer2 = new byte[buffer.Length + 1];
            Array.Copy(buffer, buffer2, buffer.Length);
            buffer2[buffer2.Length - 1] = verify;
            sendStr = TypeConvert.ByteToHexString(buffer2) + "16";
            sendStr = sendStr.Replace(" ", "");
            sendStr = this.txt_code.Text.ToString() + sendStr;
            //写入数据
            byte[] sendBuf = TypeConvert.HexStringToByte(sendStr);
            comport.Write(sendBuf, 0, sendBuf.Length);
            //记录发送日志
            this.txtSend.Text = "发送  NB关阀！";
            Log.Write(this.txtReceived, this.txtSend.Text, "发送");
            //记录发送日志16进制
            string testStr = Regex.Replace(sendStr, ".{2}", "$0 ");
            Log.Write(this.txtReceived, testStr, "发送");

            // rowIndex is reset only after a write that did not throw; a failed Write leaves the
            // receive state as it was.
            rowIndex = 0;
            timerReceived.Enabled = true;
            sendTime = DateTime.Now;

            Thread.Sleep(600);

        }

        #endregion

        #region GPRS重复上传次数设置以及上传间隔设置

        /// <summary>
        /// 设置GPRS重复上传次数和上传间隔
        /// </summary>
        private void button22_Click(object sender, EventArgs e)
        {
            // Same 12- and 4-character rule as the valve handlers, but here the values go into the
            // form fields Addr and Code instead of locals.
            if (CollectAddr.Text == "" || CollectCode.Text == "" || CollectAddr.Text.Length != 12 || CollectCode.Text.Length != 4)
            {
                MessageBox.Show("请完善终端地址和厂商代码");
                CollectAddr.Focus();
                return;
            }

            // Addr and Code are stored in form fields before the dialog opens.
            Addr = CollectAddr.Text.ToString();
            // Among the handlers here, only this one writes Code; the other dialog handlers set
            // Addr only.
            Code = CollectCode.Text.ToString();

            // Addr and Code are already overwritten when this check fails, so the stored values
            // change even though nothing is sent.
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }

            SetInterval dialog = new SetInterval();
            dialog.StartPosition = FormStartPosition.CenterScreen;
            // ShowDialog blocks until the dialog closes. Its DialogResult is ignored, and only
            // strCollectorAddr decides whether a frame goes out.
            dialog.ShowDialog();
            // An empty result from the dialog means nothing is sent.
            if (!string.IsNullOrEmpty(dialog.strCollectorAddr))
            {
                // The dialog's frame is sent as returned. No checksum or 16 end marker is added
                // here; only txt_code is prefixed.
                string sendStr = dialog.strCollectorAddr;
                sendStr = this.txt_code.Text.ToString() + sendStr;
                // No Replace step runs on this string, so any spaces in the dialog's text reach
                // HexStringToByte as they are.
                byte[] sendBuf = TypeConvert.HexStringToByte(sendStr);
                comport.Write(sendBuf, 0, sendBuf.Length);
                this.txtSend.Text = "发送GPRS重复上传次数和间隔";
                Log.Write(this.txtReceived, this.txtSend.Text, "发送");
                string testStr = Regex.Replace(sendStr, ".{2}", "$0 ");
                Log.Write(this.txtReceived, testStr, "发送");
                // No Thread.Sleep follows and rowIndex keeps its old value, unlike in the
                // fixed-frame handlers.
                timerReceived.Enabled = true;
                sendTime = DateTime.Now;
            }
        }

        /// <summary>
        /// NB备份状态查询
        /// </summary>
        private void button23_Click(object sender, EventArgs e)
        {
            // The 12- and 4-character rule still applies even though this query carries no data
            // bytes after the vendor code.
            if (CollectAddr.Text == "" || CollectCode.Text == "" || CollectAddr.Text.Length != 12 || CollectCode.Text.Length != 4)
            {
                MessageBox.Show("请完善终端地址和厂商代码");
                CollectAddr.Focus();
                return;
            }
            string adress = CollectAddr.Text.ToString();
            string code = CollectCode.Text.ToString();

            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }

            // Query frame with function A1 and no data bytes after the vendor code.
            string sendStr = "68 A1" + adress + code;

            sendStr = sendStr.Replace(" ", "");

            // For this query buffer holds 10 bytes: 68, A1, six address bytes and two code bytes.
            // With the checksum and 16 the frame is 12 bytes before the prefix.
            byte[] buffer = TypeConvert.HexStringToByte(sendStr);
            byte verify = Verify.GetVerifyFramesSum(buffer);
            byte[] buffer2 = new byte[buffer.Length + 1];
            Array.Copy(buffer, buffer2, buffer.Length);
            buffer2[buffer2.Length - 1] = verify;
            sendStr = TypeConvert.ByteToHexString(buffer2) + "16";
            sendStr = sendStr.Replace(" ", "");
            sendStr = this.txt_code.Text.ToString() + sendStr;
            //写入数据
            byte[] sendBuf = TypeConvert.HexStringToByte(sendStr);
            comport.Write(sendBuf, 0, sendBuf.Length);
            //记录发送日志
            this.txtSend.Text = "发送  查询备份状态帧！";
            Log.Write(this.txtReceived, this.txtSend.Text, "发送");
            //记录发送日志16进制
            string testStr = Regex.Replace(sendStr, ".{2}", "$0 ");
            Log.Write(this.txtReceived, testStr, "发送");

            rowIndex = 0;
            timerReceived.Enabled = true;
            sendTime = DateTime.Now;

            Thread.Sleep(600);

        }
        #endregion

        #region NB远传
        /// <summary>
        /// The three handlers in this region have empty bodies, so raising them sends nothing and
        /// changes no state.
        /// </summary>
        private void button21_Click(object sender, EventArgs e)
        {
        }

        private void button10_Click(object sender, EventArgs e)
        {
        }

        private void button14_Click(object sender, EventArgs e)
        {
        }

        #endregion

        #region 用户调试

        /// <summary>
        /// Both key-press handlers are empty, so no per-key filtering happens in them; the send
        /// handlers' own checks are what reject bad input.
        /// </summary>
        private void CollectAddr_KeyPress(object sender, KeyPressEventArgs e)
        {
        }

        private void CollectCode_KeyPress(object sender, KeyPressEventArgs e)
        {
        }
        #endregion

        #region 交流阀控
        /// <summary>
        /// 获取BC95的版本号
        /// </summary>
        private void btn_AC_Click(object sender, EventArgs e)
        {

            if (CollectAddr.Text == "" || CollectCode.Text == "" || CollectAddr.Text.Length != 12 || CollectCode.Text.Length != 4)
            {
                MessageBox.Show("请完善终端地址和厂商代码");
                CollectAddr.Focus();
                return;
            }
            // Both fields are read before the port check, but if that check fails they are never
            // used.
            string adress = CollectAddr.Text.ToString();
            string code = CollectCode.Text.ToString();

            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }

            // Version query with function AB, built the same way as the A1 query.
            string sendStr = "68 AB" + adress + code;

            sendStr = sendStr.Replace(" ", "");

            byte[] buffer = TypeConvert.HexStringToByte(sendStr);
            byte verify = Verify.GetVerifyFramesSum(buffer);
            byte[] buffer2 = new byte[buffer.Length + 1];
            Array.Copy(buffer, buffer2, buffer.Length);
            buffer2[buffer2.Length - 1] = verify;
            sendStr = TypeConvert.ByteToHexString(buffer2) + "16";
            sendStr = sendStr.Replace(" ", "");
            sendStr = this.txt_code.Text.ToString() + sendStr;
            //写入数据
            byte[] sendBuf = TypeConvert.HexStringToByte(sendStr);
            comport.Write(sendBuf, 0, sendBuf.Length);
            //记录发送日志
            this.txtSend.Text = "发送  获取BC95版本号！";
            Log.Write(this.txtReceived, this.txtSend.Text, "发送");
            //记录发送日志16进制
            string testStr = Regex.Replace(sendStr, ".{2}", "$0 ");
            Log.Write(this.txtReceived, testStr, "发送");

            rowIndex = 0;
            timerReceived.Enabled = true;
            sendTime = DateTime.Now;

            // The 600 ms pause starts after both log entries, so the frame is already shown before
            // the UI stops responding.
            Thread.Sleep(600);
        }
        /// <summary>
        /// 数据读取帧
        /// </summary>
        private void button10_Click_1(object sender, EventArgs e)
        {

            // No length check on CollectAddr runs here. Whatever it holds is passed to
            // AddressTranslation, so the frame address depends entirely on what that call returns.
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }
            string adress = CollectAddr.Text.ToString();
            // A new Analysis instance is created on each click, so nothing is carried over between
            // sends.
            Analysis analysis = new Analysis();
            // Unlike the hand-padded handlers, this one gets the frame address from
            // Analysis.AddressTranslation, which takes the type, vendor code, address and
            // comboBox3 value.
            adress = analysis.AddressTranslation(comboBox1.Text.ToString(), CollectCode.Text.ToString(), adress, comboBox3.Text.ToString());

            // After the address come 03 03 90 1F 00.
            string sendStr = "68 " + adress + " 03 03 90 1F 00";

            sendStr = sendStr.Replace(" ", "");

            // The buffer length is not fixed here: it is 1 byte for 68, plus the translated
            // address bytes, plus 5 fixed bytes.
            byte[] buffer = TypeConvert.HexStringToByte(sendStr);
            byte verify = Verify.GetVerifyFramesSum(buffer);
            byte[] buffer2 = new byte[buffer.Length + 1];
            Array.Copy(buffer, buffer2, buffer.Length);
            buffer2[buffer2.Length - 1] = verify;
            sendStr = TypeConvert.ByteToHexString(buffer2) + "16";
            sendStr = sendStr.Replace(" ", "");
            sendStr = this.txt_code.Text.ToString() + sendStr;

            //写入数据
            byte[] sendBuf = TypeConvert.HexStringToByte(sendStr);
            comport.Write(sendBuf, 0, sendBuf.Length);
            //记录发送日志
            this.txtSend.Text = "发送  数据读取帧！";
            Log.Write(this.txtReceived, this.txtSend.Text, "发送");
            //记录发送日志16进制
            string testStr = Regex.Replace(sendStr, ".{2}", "$0 ");
            Log.Write(this.txtReceived, testStr, "发送");

            rowIndex = 0;
            timerReceived.Enabled = true;
            sendTime = DateTime.Now;

            Thread.Sleep(600);
        }
        /// <summary>
        /// 表地址和表底数设置帧
        /// </summary>
        private void button14_Click_1(object sender, EventArgs e)
        {
            // The checks run in order: port, reading, old address length, then new address length.
            // The first one that fails decides the message and which box gets focus.
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }
            if (txt_num.Text == "" || !double.TryParse(txt_num.Text, out _))
            {
                MessageBox.Show("请输入表底数！");
                txt_num.Focus();
                return;
            }
            // For type "12" no minimum length is needed, because short addresses are padded below;
            // every other type needs at least 12 characters before the inserts.
            if (comboBox1.Text != "12" && txt_oldAdress.Text.Length < 12)
            {
                MessageBox.Show("请完善旧表地址！");
                txt_oldAdress.Focus();
                return;
            }
            // The same length rule is applied to the new address in CollectAddr, which makes the
            // Insert at index 2 below safe for the non-"12" types.
            if (comboBox1.Text != "12" && CollectAddr.Text.Length < 12)
            {
                MessageBox.Show("请完善终端地址！");
                CollectAddr.Focus();
                return;
            }
            string oldAdress = this.txt_oldAdress.Text.ToString();
            // For meter type "12", an address shorter than 12 characters becomes "10" plus the
            // address left-padded to 10 digits. Then "0000" goes in after the first two
            // characters; for example, "12345" becomes "100000012345" and then "1000000000012345".
            if (comboBox1.Text == "12")
            {
                if (oldAdress.Length < 12)
                {
                    oldAdress = "10" + oldAdress.PadLeft(10, '0');
                }
                oldAdress = oldAdress.Insert(2, "0000");
            }
            else if (comboBox1.Text == "13")
            {
                // For type "13", three zeros are inserted after the first two characters, with no
                // length padding.
                oldAdress = oldAdress.Insert(2, "000");
            }
            else
            {
                // Any other type gets "00" inserted after the first two characters.
                oldAdress = oldAdress.Insert(2, "00");
            }
            // The new address in CollectAddr goes through the same type rules as the old address
            // above.
            string adress = CollectAddr.Text.ToString();
            if (comboBox1.Text == "12")
            {
                if (adress.Length < 12)
                {
                    adress = "10" + adress.PadLeft(10, '0');
                }
                adress = adress.Insert(2, "0000");
            }
            else if (comboBox1.Text == "13")
            {
                adress = adress.Insert(2, "000");
            }
            else
            {
                adress = adress.Insert(2, "00");
            }
            // abc is the integer part of the reading, floored; the decimal digits are taken
            // separately from the text.
            int abc = Convert.ToInt32(Math.Floor(Convert.ToDouble(this.txt_num.Text.ToString())));

            // n1 will hold the zero-padded reading digits and endStr the zero tail; whichever
            // spotLen branch runs sets both.
            string n1 = "";
            string endStr = "";
            // With spotLen "3", the decimal part is padded or cut to 4 digits and the value to 10
            // digits. For example, "123.45" gives 123 and "4500", so n1 is "0001234500".
            if (spotLen.Text == "3")
            {
                // Without a '.', the decimal digits stay "0000", so "123" gives n1 "0001230000".
                string n2 = "0000";
                if (this.txt_num.Text.ToString().Contains("."))
                {
                    // Split('.')[1] takes only the text after the first dot; the integer part was
                    // already fixed by Math.Floor above.
                    n2 = this.txt_num.Text.ToString().Split('.')[1];
                    n2 = n2.PadRight(4, '0');
                    // Extra decimal digits are truncated, not rounded; for example, ".123456"
                    // becomes "1234".
                    n2 = n2.Substring(0, 4);
                }
                // Convert.ToString of an int contains no '.', so n1 is just the integer digits
                // followed by the four decimal digits.
                n1 = Convert.ToString(abc).Replace(".", "") + n2;
                // PadLeft only adds zeros and never cuts. An integer part over 6 digits makes n1
                // longer than 10; for example, 1234567.5 gives "12345675000", 11 characters.
                n1 = n1.PadLeft(10, '0');
                // The zero tail is 20 characters here and 22 in the other branch. Together with
                // the 10- or 8-digit reading, the data is 30 characters either way.
                endStr = "00000000000000000000";
            }
            else
            {
                // Otherwise the decimal part becomes 2 digits and the value 8 digits. For example,
                // "123.45" gives "00012345".
                string n2 = "00";
                if (this.txt_num.Text.ToString().Contains("."))
                {
                    n2 = this.txt_num.Text.ToString().Split('.')[1];
                    // Padding and then cutting to 2 means "123.4" gives n2 "40" and "123.456"
                    // gives "45".
                    n2 = n2.PadRight(2, '0');
                    n2 = n2.Substring(0, 2);
                }
                n1 = Convert.ToString(abc).Replace(".", "") + n2;
                // Here an integer part over 6 digits likewise pushes n1 past 8 characters instead
                // of being cut.
                n1 = n1.PadLeft(8, '0');
                endStr = "0000000000000000000000";
            }

            // The layout is 68, the old address, 531A0B7400, the new address, the reading, then
            // the zero tail.
            string sendStr = "68" + oldAdress + "531A0B7400" + adress + n1 + endStr;


            // This frame is built without spaces, so it skips the Replace step the other handlers
            // use.
            byte[] buffer1 = TypeConvert.HexStringToByte(sendStr);
            // The summed bytes here are 68, both addresses, the fixed 531A0B7400 bytes, the
            // reading and the zero tail.
            byte verify1 = Verify.GetVerifyFramesSum(buffer1);
            // For type "12" with 16-character addresses and a 30-character data part, buffer1 is 1
            // + 8 + 5 + 8 + 15 = 37 bytes, and buffer3 is 38.
            byte[] buffer3 = new byte[buffer1.Length + 1];
            Array.Copy(buffer1, buffer3, buffer1.Length);
            buffer3[buffer3.Length - 1] = verify1;
            sendStr = TypeConvert.ByteToHexString(buffer3) + "16";
            sendStr = sendStr.Replace(" ", "");
            sendStr = this.txt_code.Text.ToString() + sendStr;

            //写入数据
            byte[] sendBuf = TypeConvert.HexStringToByte(sendStr);
            // The success text below is set as soon as Write returns; it says nothing about any
            // reply from the meter.
            comport.Write(sendBuf, 0, sendBuf.Length);
            //记录发送日志
            this.txtSend.Text = "发送  表地址和表底数设置帧成功!";
            Log.Write(this.txtReceived, this.txtSend.Text, "发送");
            //记录发送日志16进制
            string testStr = Regex.Replace(sendStr, ".{2}", "$0 ");
            Log.Write(this.txtReceived, testStr, "发送");

            rowIndex = 0;
            timerReceived.Enabled = true;
            sendTime = DateTime.Now;

            Thread.Sleep(600);
        }
        /// <summary>
        /// CIMI和信号强度读取帧
        /// </summary>
        private void button16_Click_1(object sender, EventArgs e)
        {
            // Like the data read frame, this handler checks no lengths and relies on
            // AddressTranslation for the address.
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }

            string adress = CollectAddr.Text.ToString();
            Analysis analysis = new Analysis();
            adress = analysis.AddressTranslation(comboBox1.Text.ToString(), CollectCode.Text.ToString(), adress, comboBox3.Text.ToString());

            // After the address come 06 07 08 09, then 00, then 88.
            string sendStr = "68 " + adress + " 06 07 08 09 " + "00" + " 88";

            // Stripping spaces here also joins the separately concatenated "00" and " 88" pieces
            // into one hex run.
            sendStr = sendStr.Replace(" ", "");

            byte[] buffer = TypeConvert.HexStringToByte(sendStr);
            byte verify = Verify.GetVerifyFramesSum(buffer);
            byte[] buffer2 = new byte[buffer.Length + 1];
            Array.Copy(buffer, buffer2, buffer.Length);
            buffer2[buffer2.Length - 1] = verify;
            sendStr = TypeConvert.ByteToHexString(buffer2) + "16";
            sendStr = sendStr.Replace(" ", "");
            sendStr = this.txt_code.Text.ToString() + sendStr;

            //写入数据
            byte[] sendBuf = TypeConvert.HexStringToByte(sendStr);
            comport.Write(sendBuf, 0, sendBuf.Length);
            //记录发送日志
            this.txtSend.Text = "发送  CIMI和信号强度读取帧成功！";
            Log.Write(this.txtReceived, this.txtSend.Text, "发送");
            //记录发送日志16进制
            string testStr = Regex.Replace(sendStr, ".{2}", "$0 ");
            Log.Write(this.txtReceived, testStr, "发送");

            rowIndex = 0;
            timerReceived.Enabled = true;
            sendTime = DateTime.Now;

            Thread.Sleep(600);
        }

        /// <summary>
        /// 软件版本号读取帧
        /// </summary>
        private void button21_Click_1(object sender, EventArgs e)
        {
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }

            // For type "12", an empty CollectAddr passes this check. It becomes "10" plus ten
            // zeros, then "1000000000000000" after the "0000" insert.
            if (comboBox1.Text != "12" && CollectAddr.Text.Length < 12)
            {
                MessageBox.Show("请完善终端地址！");
                CollectAddr.Focus();
                return;
            }
            string adress = CollectAddr.Text.ToString();

            // This handler pads the address by meter type itself instead of calling
            // AddressTranslation.
            if (comboBox1.Text == "12")
            {
                if (adress.Length < 12)
                {
                    adress = "10" + adress.PadLeft(10, '0');
                }
                adress = adress.Insert(2, "0000");
            }
            else if (comboBox1.Text == "13")
            {
                // For types other than "12", the address is at least 12 characters at this point,
                // so Insert at index 2 never runs past its end.
                adress = adress.Insert(2, "000");
            }
            else
            {
                adress = adress.Insert(2, "00");
            }

            // After the address come 09 88 87 86 85.
            string sendStr = "68" + adress + " 09 88 87 86 85";

            sendStr = sendStr.Replace(" ", "");

            // For a 12-character address of a type other than "12", the padded address is 14
            // characters (7 bytes), so buffer holds 1 + 7 + 5 = 13 bytes.
            byte[] buffer = TypeConvert.HexStringToByte(sendStr);
            byte verify = Verify.GetVerifyFramesSum(buffer);
            byte[] buffer2 = new byte[buffer.Length + 1];
            Array.Copy(buffer, buffer2, buffer.Length);
            buffer2[buffer2.Length - 1] = verify;
            sendStr = TypeConvert.ByteToHexString(buffer2) + "16";
            sendStr = sendStr.Replace(" ", "");
            sendStr = this.txt_code.Text.ToString() + sendStr;
            //写入数据
            byte[] sendBuf = TypeConvert.HexStringToByte(sendStr);
            comport.Write(sendBuf, 0, sendBuf.Length);
            //记录发送日志
            this.txtSend.Text = "发送  软件版本号读取帧！";
            Log.Write(this.txtReceived, this.txtSend.Text, "发送");
            //记录发送日志16进制
            string testStr = Regex.Replace(sendStr, ".{2}", "$0 ");
            Log.Write(this.txtReceived, testStr, "发送");

            rowIndex = 0;
            timerReceived.Enabled = true;
            sendTime = DateTime.Now;

            Thread.Sleep(600);
        }

        /// <summary>
        /// Empty body; raising this event has no effect.
        /// </summary>
        private void tabPage1_Click(object sender, EventArgs e)
        {

        }
        #endregion

        /// <summary>
        /// Empty body; a change of text in CollectAddr triggers nothing here.
        /// </summary>
        private void CollectAddr_TextChanged_1(object sender, EventArgs e)
        {

        }

        private void tabPage2_Click(object sender, EventArgs e)
        {

        }

        private void tabPage3_Click(object sender, EventArgs e)
        {

        }


        #region NB开关阀
        /// <summary>
        /// NB开阀9410
        /// </summary>
        private void button24_Click(object sender, EventArgs e)
        {
            // The open and close handlers for this frame type share every step up to the last data
            // byte.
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
            string adress = CollectAddr.Text.ToString();
            // This padding block matches the one in the version read handler; a change to the
            // address rules has to be repeated in each copy.
            if (comboBox1.Text == "12")
            {
                if (adress.Length < 12)
                {
                    adress = "10" + adress.PadLeft(10, '0');
                }
                adress = adress.Insert(2, "0000");
            }
            else if (comboBox1.Text == "13")
            {
                adress = adress.Insert(2, "000");
            }
            else
            {
                adress = adress.Insert(2, "00");
            }
            // Open command: 04 04 A0 17 00, then 55. The close handler is identical except for the
            // last byte, AA.
            string sendStr = "68 " + adress + " 04 04 A0 17 00 55 ";

            sendStr = sendStr.Replace(" ", "");

            // With a 16-character type "12" address, buffer holds 1 + 8 + 6 = 15 bytes before the
            // checksum.
            byte[] buffer = TypeConvert.HexStringToByte(sendStr);
            byte verify = Verify.GetVerifyFramesSum(buffer);
            byte[] buffer2 = new byte[buffer.Length + 1];
            Array.Copy(buffer, buffer2, buffer.Length);
            buffer2[buffer2.Length - 1] = verify;
            sendStr = TypeConvert.ByteToHexString(buffer2) + "16";
            sendStr = sendStr.Replace(" ", "");
            sendStr = this.txt_code.Text.ToString() + sendStr;
            //写入数据
            byte[] sendBuf = TypeConvert.HexStringToByte(sendStr);
            comport.Write(sendBuf, 0, sendBuf.Length);
            //记录发送日志
            this.txtSend.Text = "发送  NB开阀！";
            Log.Write(this.txtReceived, this.txtSend.Text, "发送");
            //记录发送日志16进制
            string testStr = Regex.Replace(sendStr, ".{2}", "$0 ");
            Log.Write(this.txtReceived, testStr, "发送");

            rowIndex = 0;
            timerReceived.Enabled = true;
            sendTime = DateTime.Now;

            Thread.Sleep(600);
        }

        /// <summary>
        /// NB关阀9417
        /// </summary>
        private void button25_Click(object sender, EventArgs e)
        {

            // Apart from the final AA byte and the status text, this handler mirrors the open
            // handler above step for step.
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
            string adress = CollectAddr.Text.ToString();
            if (comboBox1.Text == "12")
            {
                if (adress.Length < 12)
                {
                    adress = "10" + adress.PadLeft(10, '0');
                }
                adress = adress.Insert(2, "0000");
            }
            else if (comboBox1.Text == "13")
            {
                adress = adress.Insert(2, "000");
            }
            else
            {
                adress = adress.Insert(2, "00");
            }


            // The last byte AA selects close; 55 in the open handler selects open.
            string sendStr = "68 " + adress + " 04 04 A0 17 00 AA";

            sendStr = sendStr.Replace(" ", "");

            byte[] buffer = TypeConvert.HexStringToByte(sendStr);
            byte verify = Verify.GetVerifyFramesSum(buffer);
            byte[] buffer2 = new byte[buffer.Length + 1];
            Array.Copy(buffer, buffer2, buffer.Length);
            buffer2[buffer2.Length - 1] = verify;
            sendStr = TypeConvert.ByteToHexString(buffer2) + "16";
            sendStr = sendStr.Replace(" ", "");
            sendStr = this.txt_code.Text.ToString() + sendStr;
            //写入数据
            byte[] sendBuf = TypeConvert.HexStringToByte(sendStr);
            comport.Write(sendBuf, 0, sendBuf.Length);
            //记录发送日志
            this.txtSend.Text = "发送  NB关阀！";
            Log.Write(this.txtReceived, this.txtSend.Text, "发送");
            //记录发送日志16进制
            string testStr = Regex.Replace(sendStr, ".{2}", "$0 ");
            Log.Write(this.txtReceived, testStr, "发送");

            rowIndex = 0;
            timerReceived.Enabled = true;
            sendTime = DateTime.Now;

            Thread.Sleep(600);
        }
        #endregion

        #region 模组IP和端口设置
        /// <summary>
        /// 模组版本号读取帧
        /// </summary>
        private void button26_Click(object sender, EventArgs e)
        {
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }

            // As with the other AddressTranslation handlers, no length check runs before
            // translation.
            string adress = CollectAddr.Text.ToString();
            Analysis analysis = new Analysis();
            adress = analysis.AddressTranslation(comboBox1.Text.ToString(), CollectCode.Text.ToString(), adress, comboBox3.Text.ToString());

            // After the address come 49 48 47 46 45.
            string sendStr = "68 " + adress + " 49 48 47 46 45 ";

            // The space after 45 is removed here along with the others, so it adds no byte.
            sendStr = sendStr.Replace(" ", "");

            byte[] buffer = TypeConvert.HexStringToByte(sendStr);
            byte verify = Verify.GetVerifyFramesSum(buffer);
            byte[] buffer2 = new byte[buffer.Length + 1];
            Array.Copy(buffer, buffer2, buffer.Length);
            buffer2[buffer2.Length - 1] = verify;
            sendStr = TypeConvert.ByteToHexString(buffer2) + "16";
            sendStr = sendStr.Replace(" ", "");
            sendStr = this.txt_code.Text.ToString() + sendStr;
            //写入数据
            byte[] sendBuf = TypeConvert.HexStringToByte(sendStr);
            comport.Write(sendBuf, 0, sendBuf.Length);
            //记录发送日志
            this.txtSend.Text = "发送  模组版本号读取帧！";
            Log.Write(this.txtReceived, this.txtSend.Text, "发送");
            //记录发送日志16进制
            string testStr = Regex.Replace(sendStr, ".{2}", "$0 ");
            Log.Write(this.txtReceived, testStr, "发送");

            rowIndex = 0;
            timerReceived.Enabled = true;
            sendTime = DateTime.Now;

            Thread.Sleep(600);
        }
        /// <summary>
        /// 上传平台地址切换帧
        /// </summary>
        private void button27_Click(object sender, EventArgs e)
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
            // Addr is padded by meter type and stored before the dialog opens.
            Addr = CollectAddr.Text.ToString();
            // Addr takes the padded value even if the dialog is later cancelled, so it keeps this
            // click's address either way.
            if (comboBox1.Text == "12")
            {
                if (Addr.Length < 12)
                {
                    Addr = "10" + Addr.PadLeft(10, '0');
                }
                Addr = Addr.Insert(2, "0000");
            }
            else if (comboBox1.Text == "13")
            {
                Addr = Addr.Insert(2, "000");
            }
            else
            {
                Addr = Addr.Insert(2, "00");
            }

            // A new AddressSwitch is created on each click, and strCollectorAddr is read only
            // after ShowDialog returns.
            AddressSwitch dialog = new AddressSwitch();
            dialog.StartPosition = FormStartPosition.CenterScreen;
            dialog.ShowDialog();
            // If the dialog returns nothing, nothing is sent. A returned frame goes out with only
            // the txt_code prefix, and rowIndex is not reset here.
            if (!string.IsNullOrEmpty(dialog.strCollectorAddr))
            {
                string sendStr = dialog.strCollectorAddr;
                sendStr = this.txt_code.Text.ToString() + sendStr;
                byte[] sendBuf = TypeConvert.HexStringToByte(sendStr);
                comport.Write(sendBuf, 0, sendBuf.Length);
                this.txtSend.Text = "发送上传平台地址切换读取帧成功！";
                Log.Write(this.txtReceived, this.txtSend.Text, "发送");
                string testStr = Regex.Replace(sendStr, ".{2}", "$0 ");
                Log.Write(this.txtReceived, testStr, "发送");
                // No Thread.Sleep follows, so control returns to the UI as soon as the log entries
                // are written.
                timerReceived.Enabled = true;
                sendTime = DateTime.Now;
            }
        }

        #endregion

        #region 上传频率设置
        /// <summary>
        /// 上传频率设置帧
        /// </summary>
        private void button28_Click(object sender, EventArgs e)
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
            // This is the only padding block with a "19" branch; type "19" gets three zeros, the
            // same as "13".
            Addr = CollectAddr.Text.ToString();
            // For type "19", a 12-character address becomes 15 characters; for example,
            // "123456789012" becomes "120003456789012".
            if (comboBox1.Text == "12")
            {
                if (Addr.Length < 12)
                {
                    Addr = "10" + Addr.PadLeft(10, '0');
                }
                Addr = Addr.Insert(2, "0000");
            }
            else if (comboBox1.Text == "13")
            {
                Addr = Addr.Insert(2, "000");
            }
            else if (comboBox1.Text == "19")
            {
                Addr = Addr.Insert(2, "000");
            }
            else
            {
                Addr = Addr.Insert(2, "00");
            }

            SetUpload dialog = new SetUpload();
            dialog.StartPosition = FormStartPosition.CenterScreen;
            dialog.ShowDialog();
            // If the dialog returns nothing, nothing is sent. A returned frame is written as
            // given, after the txt_code prefix.
            if (!string.IsNullOrEmpty(dialog.strCollectorAddr))
            {
                string sendStr = dialog.strCollectorAddr;
                sendStr = this.txt_code.Text.ToString() + sendStr;
                byte[] sendBuf = TypeConvert.HexStringToByte(sendStr);
                comport.Write(sendBuf, 0, sendBuf.Length);
                this.txtSend.Text = "发送上传频率设置帧成功！";
                Log.Write(this.txtReceived, this.txtSend.Text, "发送");
                string testStr = Regex.Replace(sendStr, ".{2}", "$0 ");
                Log.Write(this.txtReceived, testStr, "发送");
                // timerReceived is enabled, but rowIndex is left as it was, as in the other dialog
                // handlers.
                timerReceived.Enabled = true;
                sendTime = DateTime.Now;
            }
        }
        /// <summary>
        /// 上传频率读取帧
        /// </summary>
        private void button29_Click(object sender, EventArgs e)
        {
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }

            // The frame address comes from AddressTranslation with the same four inputs as the
            // other read frames.
            string adress = CollectAddr.Text.ToString();
            Analysis analysis = new Analysis();
            adress = analysis.AddressTranslation(comboBox1.Text.ToString(), CollectCode.Text.ToString(), adress, comboBox3.Text.ToString());

            // After the address come D7 D6 D5 D4 D3, then FF.
            string sendStr = "68 " + adress + " D7 D6 D5 D4 D3 FF";

            sendStr = sendStr.Replace(" ", "");

            byte[] buffer = TypeConvert.HexStringToByte(sendStr);
            byte verify = Verify.GetVerifyFramesSum(buffer);
            byte[] buffer2 = new byte[buffer.Length + 1];
            Array.Copy(buffer, buffer2, buffer.Length);
            buffer2[buffer2.Length - 1] = verify;
            // The 16 end marker is appended as text after the checksum, so it is never among the
            // summed bytes.
            sendStr = TypeConvert.ByteToHexString(buffer2) + "16";
            sendStr = sendStr.Replace(" ", "");
            sendStr = this.txt_code.Text.ToString() + sendStr;
            //写入数据
            byte[] sendBuf = TypeConvert.HexStringToByte(sendStr);
            comport.Write(sendBuf, 0, sendBuf.Length);
            //记录发送日志
            this.txtSend.Text = "发送  上传频率读取帧成功！";
            Log.Write(this.txtReceived, this.txtSend.Text, "发送");
            //记录发送日志16进制
            string testStr = Regex.Replace(sendStr, ".{2}", "$0 ");
            Log.Write(this.txtReceived, testStr, "发送");

            rowIndex = 0;
            timerReceived.Enabled = true;
            sendTime = DateTime.Now;

            Thread.Sleep(600);
        }
        /// <summary>
        /// 上传平台地址读取帧
        /// </summary>
        private void button30_Click(object sender, EventArgs e)
        {
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }
            // Built the same way as the upload-frequency read; only the five bytes after the
            // address differ.
            string adress = CollectAddr.Text.ToString();
            Analysis analysis = new Analysis();
            adress = analysis.AddressTranslation(comboBox1.Text.ToString(), CollectCode.Text.ToString(), adress, comboBox3.Text.ToString());

            // After the address come 97 96 95 94 93, then FF.
            string sendStr = "68 " + adress + " 97 96 95 94 93 FF";

            sendStr = sendStr.Replace(" ", "");

            byte[] buffer = TypeConvert.HexStringToByte(sendStr);
            byte verify = Verify.GetVerifyFramesSum(buffer);
            byte[] buffer2 = new byte[buffer.Length + 1];
            Array.Copy(buffer, buffer2, buffer.Length);
            buffer2[buffer2.Length - 1] = verify;
            sendStr = TypeConvert.ByteToHexString(buffer2) + "16";
            sendStr = sendStr.Replace(" ", "");
            sendStr = this.txt_code.Text.ToString() + sendStr;
            //写入数据
            byte[] sendBuf = TypeConvert.HexStringToByte(sendStr);
            comport.Write(sendBuf, 0, sendBuf.Length);
            //记录发送日志
            this.txtSend.Text = "发送  上传平台地址读取帧成功！";
            Log.Write(this.txtReceived, this.txtSend.Text, "发送");
            //记录发送日志16进制
            string testStr = Regex.Replace(sendStr, ".{2}", "$0 ");
            Log.Write(this.txtReceived, testStr, "发送");

            rowIndex = 0;
            timerReceived.Enabled = true;
            sendTime = DateTime.Now;

            Thread.Sleep(600);
        }


        #endregion

        /// <summary>
        /// Empty body; editing the old address box triggers nothing here.
        /// </summary>
        private void txt_oldAdress_TextChanged(object sender, EventArgs e)
        {

        }

        /// <summary>
        /// Empty body; the reading is only checked when the settings frame is sent.
        /// </summary>
        private void txt_num_TextChanged(object sender, EventArgs e)
        {

        }
        /// <summary>
        /// 模组IP和端口读取帧
        /// </summary>
        private void button31_Click(object sender, EventArgs e)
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
            string adress = CollectAddr.Text.ToString();
            // Same type-based padding as the other local blocks; here type "19" falls into the
            // default two-zero branch.
            if (comboBox1.Text == "12")
            {
                if (adress.Length < 12)
                {
                    adress = "10" + adress.PadLeft(10, '0');
                }
                adress = adress.Insert(2, "0000");
            }
            else if (comboBox1.Text == "13")
            {
                adress = adress.Insert(2, "000");
            }
            else
            {
                adress = adress.Insert(2, "00");
            }

            // There is no space between the address and 43; that does not matter because spaces
            // are stripped before conversion.
            string sendStr = "68 " + adress + "43 4D 43 4E 42";

            sendStr = sendStr.Replace(" ", "");

            // For a padded 14-character address, buffer holds 1 + 7 + 5 = 13 bytes before the
            // checksum.
            byte[] buffer = TypeConvert.HexStringToByte(sendStr);
            byte verify = Verify.GetVerifyFramesSum(buffer);
            byte[] buffer2 = new byte[buffer.Length + 1];
            Array.Copy(buffer, buffer2, buffer.Length);
            buffer2[buffer2.Length - 1] = verify;
            sendStr = TypeConvert.ByteToHexString(buffer2) + "16";
            sendStr = sendStr.Replace(" ", "");
            sendStr = this.txt_code.Text.ToString() + sendStr;
            //写入数据
            byte[] sendBuf = TypeConvert.HexStringToByte(sendStr);
            comport.Write(sendBuf, 0, sendBuf.Length);
            //记录发送日志
            this.txtSend.Text = "发送  模组IP和端口读取帧！";
            Log.Write(this.txtReceived, this.txtSend.Text, "发送");
            //记录发送日志16进制
            string testStr = Regex.Replace(sendStr, ".{2}", "$0 ");
            Log.Write(this.txtReceived, testStr, "发送");

            rowIndex = 0;
            timerReceived.Enabled = true;
            sendTime = DateTime.Now;

            Thread.Sleep(600);
        }
        /// <summary>
        /// 模组IP和端口设置帧
        /// </summary>
        private void button32_Click(object sender, EventArgs e)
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
            // Addr is padded by meter type before the dialog opens.
            Addr = CollectAddr.Text.ToString();
            // Type "19" gets "00" here, while the upload-frequency handler gives it "000", so Addr
            // can differ for the same input.
            if (comboBox1.Text == "12")
            {
                if (Addr.Length < 12)
                {
                    Addr = "10" + Addr.PadLeft(10, '0');
                }
                Addr = Addr.Insert(2, "0000");
            }
            else if (comboBox1.Text == "13")
            {
                Addr = Addr.Insert(2, "000");
            }
            else
            {
                Addr = Addr.Insert(2, "00");
            }

            // SetModuleIP runs modally; its DialogResult is not read, only strCollectorAddr.
            SetModuleIP dialog = new SetModuleIP();
            dialog.StartPosition = FormStartPosition.CenterScreen;
            dialog.ShowDialog();
            // If the dialog returns nothing, nothing is sent. A returned frame is written as
            // given, with only the txt_code prefix added.
            if (!string.IsNullOrEmpty(dialog.strCollectorAddr))
            {
                string sendStr = dialog.strCollectorAddr;
                sendStr = this.txt_code.Text.ToString() + sendStr;
                byte[] sendBuf = TypeConvert.HexStringToByte(sendStr);
                comport.Write(sendBuf, 0, sendBuf.Length);
                this.txtSend.Text = "发送模组IP和端口设置帧成功！";
                Log.Write(this.txtReceived, this.txtSend.Text, "发送");
                string testStr = Regex.Replace(sendStr, ".{2}", "$0 ");
                Log.Write(this.txtReceived, testStr, "发送");
                timerReceived.Enabled = true;
                // sendTime is stamped after the write and logging, so timing on the receive side
                // starts from the end of this handler.
                sendTime = DateTime.Now;
            }
        }
    }
}
