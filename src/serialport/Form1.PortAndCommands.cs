/*
 * Event handlers for a Windows Forms tool that sends command frames to metering devices over a
 * serial port and keeps a grid of meter details that can be exported to an .xls workbook. The
 * command handlers follow one pattern. Each checks that `btnOpenCom_Click` has left the port open,
 * which it reads from that button's caption. It then turns the typed address into hex text, either
 * by padding it inline by the chosen address length or through `Analysis.AddressTranslation`. A
 * fixed command code and any data are appended. The frame is then either finished here (checksum
 * byte from `Verify.GetVerifyFramesSum`, end byte "16", the `txt_code` prefix, then
 * `comport.Write`) or passed to `sendStr`. Handlers that finish their own frame log it to
 * `txtReceived`, turn on `timerReceived` and stamp `sendTime`, and some also reset the shared
 * `rowIndex`.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.IO.Ports;
using System.Linq;
using System.Text.RegularExpressions;
using System.Threading;
using System.Diagnostics;
using System.Windows.Forms;
using NPOI.HSSF.UserModel;
using NPOI.SS.UserModel;
using CCWin.SkinClass;

namespace serialport
{
    public partial class Form1 : Form
    {
       /// <summary>
       /// Caps how many characters the address box accepts from the address length chosen in
       /// `comboBox1`. A choice of "19" and any unlisted choice both cap it at 14.
       /// </summary>
       private  void CollectAddr_Click(object sender, EventArgs e)
        {
            switch (comboBox1.Text)
            {
                case "12":
                    CollectAddr.MaxLength = 12;
                    break;
                case "13":
                    CollectAddr.MaxLength = 13;
                    break;
                case "14":
                    CollectAddr.MaxLength = 14;
                    break;
                case "16":
                    CollectAddr.MaxLength = 16;
                    break;
                case "19":
                    CollectAddr.MaxLength = 14;
                    break;
                default:
                    CollectAddr.MaxLength = 14;
                    break;
            }
        }
       
        /// <summary>
        /// Caps the old-address box the same way, except that "19" has no case here and falls to
        /// the default of 14.
        /// </summary>
        private void txt_oldAdress_Click(object sender, EventArgs e)
        {
            switch (comboBox1.Text)
            {
                case "12":
                    txt_oldAdress.MaxLength = 12;
                    break;
                case "13":
                    txt_oldAdress.MaxLength = 13;
                    break;
                case "14":
                    txt_oldAdress.MaxLength = 14;
                    break;
                case "16":
                    txt_oldAdress.MaxLength = 16;
                    break;
                default:
                    txt_oldAdress.MaxLength = 14;
                    break;
            }
        }
     
        /// <summary>
        /// Unticks and clears the colour of the three result check boxes, then focuses the address
        /// box with its text selected so the next input replaces it.
        /// </summary>
        private void button1_Click_1(object sender, EventArgs e)
        {
            this.CollectAddr.Focus();
            this.CollectAddr.SelectAll();
            this.checkBox3.Checked = false;
            this.checkBox4.Checked = false;
            this.checkBox5.Checked = false;
            this.checkBox3.BackColor = System.Drawing.Color.Transparent;
            this.checkBox4.BackColor = System.Drawing.Color.Transparent;
            this.checkBox5.BackColor = System.Drawing.Color.Transparent;
        }
        

      
        /// <summary>
        /// Selecting the whole address means the next typed or scanned value overwrites the old one
        /// rather than appending to it.
        /// </summary>
        private void IsStart_Click(object sender, EventArgs e)
        {
            this.CollectAddr.Focus();
            this.CollectAddr.SelectAll();
        }
        /// <summary>
        /// Exports every row of `dgv_MetersInfo` to a five-column .xls workbook built with NPOI's
        /// HSSF (legacy Excel) model. Nothing happens when the grid has no rows.
        /// </summary>
        private void skinButton55_Click(object sender, EventArgs e)
        {
            if (dgv_MetersInfo.Rows.Count == 0)
            {
                return;
            }
            SaveFileDialog f = new SaveFileDialog();
            f.Title = "请选择要导出的位置";
            f.Filter = "Excel文件| *.xls";
            f.FileName = "保存表地址和IMEI" + DateTime.Now.ToString("yyyy-MM-dd");
            // A cancelled dialog, or an OK with an empty name, writes nothing.
            if (f.ShowDialog() == DialogResult.OK && f.FileName != "")
            {
                HSSFWorkbook workbook = new HSSFWorkbook();
                ISheet sheet = workbook.CreateSheet("Sheet1");
                // Row 0 holds the headers, so grid row j is written to sheet row j + 1, for
                // example grid row 0 to sheet row 1.
                IRow headerRow = sheet.CreateRow(0);
                headerRow.CreateCell(0).SetCellValue("表地址");
                headerRow.CreateCell(1).SetCellValue("IMEI");
				headerRow.CreateCell(2).SetCellValue("CIMI");
                headerRow.CreateCell(3).SetCellValue("ICCID");
                headerRow.CreateCell(4).SetCellValue("CSQ");
                for (int j = 0; j < dgv_MetersInfo.Rows.Count; j++)
                {
                    IRow row = sheet.CreateRow(j + 1);
                    // Empty grid cells have a null `Value`, which is replaced by "" so that
                    // `ToString()` below cannot throw.
                    var cell1 = dgv_MetersInfo.Rows[j].Cells[0].Value == null ? "" : dgv_MetersInfo.Rows[j].Cells[0].Value;
                    var cell2 = dgv_MetersInfo.Rows[j].Cells[1].Value == null ? "" : dgv_MetersInfo.Rows[j].Cells[1].Value;
                    var cell3 = dgv_MetersInfo.Rows[j].Cells[2].Value == null ? "" : dgv_MetersInfo.Rows[j].Cells[2].Value;
                    var cell4 = dgv_MetersInfo.Rows[j].Cells[3].Value == null ? "" : dgv_MetersInfo.Rows[j].Cells[3].Value;
                    var cell5 = dgv_MetersInfo.Rows[j].Cells[4].Value == null ? "" : dgv_MetersInfo.Rows[j].Cells[4].Value;
                    row.CreateCell(0).SetCellValue(cell1.ToString());
                    row.CreateCell(1).SetCellValue(cell2.ToString());
					row.CreateCell(2).SetCellValue(cell3.ToString());
                    row.CreateCell(3).SetCellValue(cell4.ToString());
                    row.CreateCell(4).SetCellValue(cell5.ToString());
                }
                // The stream is declared outside the try so that `finally` can close it even when
                // `File.Create` or `Write` fails. A failure at either step only shows the failure
                // message.
                FileStream stream = null;
                try
                {
                    stream = File.Create(f.FileName.ToString());
                    workbook.Write(stream);
                    
                    stream.Seek(0, SeekOrigin.Begin);
                    MessageBox.Show("导出成功");
                }
                catch
                {
                    MessageBox.Show("导出失败!");
                }
                finally
                {
                    if (stream != null)
                    {
                        stream.Close();
                    }
                }
            }
        }
        /// <summary>
        /// Opens Explorer with a file selected. The file name matches the name the export dialog
        /// suggests for today, but it is looked for in the "Excel" folder under the current
        /// directory, not wherever the user saved. Any exception, such as Explorer failing to
        /// start, is swallowed.
        /// </summary>
        private void sbtnShowExcel_Click(object sender, EventArgs e)
        {
            try
            {
                string path = System.Environment.CurrentDirectory + "\\Excel\\";
                Process.Start("Explorer.exe", "/select," + path + "保存表地址和IMEI" + DateTime.Now.ToString("yyyy-MM-dd") + ".xls");
            }
            catch (Exception) { }
        }
        /// <summary>
        /// Clears both address boxes when the address length changes, because the padding and
        /// insertion rules used by the send handlers depend on that length.
        /// </summary>
        private void comboBox1_SelectedIndexChanged(object sender, EventArgs e)
        {
            CollectAddr.Text = "";
            txt_oldAdress.Text = "";
        }
        /// <summary>
        /// Column 5 of the grid acts as a delete button. Clicking it removes that row's entry from
        /// `meterList` after confirmation.
        /// </summary>
        private void dgv_MetersInfo_CellClick(object sender, DataGridViewCellEventArgs e)
        {
            // `RowIndex` is -1 for a header click, so header clicks are ignored.
            if (e.ColumnIndex == 5 && e.RowIndex >= 0)
            {
                if (MessageBox.Show("确定要删除吗？", "提示", MessageBoxButtons.OKCancel) == DialogResult.OK)
                {
                    // The grid is unbound before the list changes and rebound afterwards, so it is
                    // rebuilt from `meterList` without the removed item.
                    dgv_MetersInfo.DataSource = null;
                    meterList.RemoveAt(e.RowIndex);
                    dgv_MetersInfo.DataSource = meterList;
                }
            }
        }

        /// <summary>
        /// Builds and sends the "set sampling" frame itself, padding the address inline instead of
        /// using `Analysis.AddressTranslation`.
        /// </summary>
        private void skinButton48_Click(object sender, EventArgs e)
        {
            // The caption "打开端口" is set by `btnOpenCom_Click` only while the port is closed, so it
            // serves as the port-state check.
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }
            // For any length other than 12, the address must have at least 12 characters. For 12,
            // a shorter address is allowed because it is padded below.
            if (comboBox1.Text != "12" && CollectAddr.Text.Length < 12)
            {
                MessageBox.Show("请完善终端地址！");
                CollectAddr.Focus();
                return;
            }
            string str = CollectAddr.Text.ToString();
            switch (comboBox1.Text)
            {
                case "12":
                    if (str.Length < 12)
                    {
                        // A short 12-length address becomes "10" plus the digits left-padded with
                        // zeros to 10. For example, "12345" becomes "100000012345".
                        str = "10" + str.PadLeft(10, '0');
                    }
                    // Zeros are inserted after the first two characters so each address reaches 16
                    // hex digits. "100000012345" becomes "1000000000012345", a 13-digit address
                    // gets "000", and a 14-digit one gets "00".
                    str = str.Insert(2, "0000");
                    break;
                case "13":
                    str = str.Insert(2, "000");
                    break;
                default:
                    str = str.Insert(2, "00");
                    break;
            }
            string str2 = "";
            // The sampling factor "1" sends code CC, "0.1" sends AA, and any other selection sends
            // BB.
            if (comboBox2.Text == "1")
            {
                str2 = "CC";
            }
            else if(comboBox2.Text== "0.1")
            {
                str2 = "AA";
            }
            else
            {
                str2 = "BB";
            }
            // Frame body: start byte 68, the padded address, the command bytes A1 96 95 94 93,
            // then the factor code.
            string s = "68 " + str + " A196959493" + str2;
            s = s.Replace(" ", "");
            byte[] buffer = TypeConvert.HexStringToByte(s);
            //计算帧内容字节和
            byte verify = Verify.GetVerifyFramesSum(buffer);
            // The checksum is taken over the body bytes only. It is copied into a new array one
            // byte longer, becomes the last byte, and the end byte "16" follows it in the hex
            // text.
            byte[] buffer1 = new byte[buffer.Length + 1];
            System.Array.Copy(buffer, buffer1, buffer.Length);
            buffer1[buffer1.Length - 1] = verify;
            s = TypeConvert.ByteToHexString(buffer1) + "16";
            s = s.Replace(" ", "");
            // The `txt_code` prefix is added after the checksum, so its bytes are not part of the
            // sum.
            s = txt_code.Text.ToString() + s;
            byte[] sendBuf = TypeConvert.HexStringToByte(s);
            comport.Write(sendBuf, 0, sendBuf.Length);
            txtSend.Text = "发送  设置采样系统命令！";
            Log.Write(txtReceived, txtSend.Text, "发送");
            //格式化
            string tmp = Regex.Replace(s, ".{2}", "$0 ");
            // The frame is logged a second time with a space after every two hex characters. For
            // example, "6816" is logged as "68 16 ".
            Log.Write(txtReceived, tmp, "发送");
            // Resetting `rowIndex` and enabling `timerReceived` together with `sendTime` ready the
            // reply handling for this command.
            rowIndex = 0;
            timerReceived.Enabled = true;
            sendTime = DateTime.Now;
            // Blocks the UI thread for 600 ms after sending.
            System.Threading.Thread.Sleep(600);
        }
        /// <summary>
        /// 模块采样系系数
        /// </summary>

        private void skinButton45_Click(object sender, EventArgs e)
        {
            // Same port and address checks, padding and framing as the "set sampling" button, but
            // the code byte is FF instead of a factor code.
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
            string str = CollectAddr.Text.ToString();
            switch (comboBox1.Text)
            {
                case "12":
                    if (str.Length < 12)
                    {
                        str = "10" + str.PadLeft(10, '0');
                    }
                    str = str.Insert(2, "0000");
                    break;
                case "13":
                    str = str.Insert(2, "000");
                    break;
                default:
                    str = str.Insert(2, "00");
                    break;
            }
            // FF in place of the factor code makes this frame ask for the current sampling factor
            // rather than set one.
            string s = "68" + str + "A196959493FF";
            s = s.Replace(" ", "");
            byte[] buffer = TypeConvert.HexStringToByte(s);
            //计算帧内容字节和
            byte verify = Verify.GetVerifyFramesSum(buffer);
            byte[] buffer1 = new byte[buffer.Length + 1];
            System.Array.Copy(buffer, buffer1, buffer.Length);
            buffer1[buffer1.Length - 1] = verify;
            s = TypeConvert.ByteToHexString(buffer1) + "16";
            s = s.Replace(" ", "");
            s = txt_code.Text.ToString() + s;
            byte[] sendBuf = TypeConvert.HexStringToByte(s);
            comport.Write(sendBuf, 0, sendBuf.Length);
            txtSend.Text = "发送  模块采样系数！";
            Log.Write(txtReceived, txtSend.Text, "发送");
            //格式化
            string tmp = Regex.Replace(s, ".{2}", "$0 ");
            Log.Write(txtReceived, tmp, "发送");
            rowIndex = 0;
            timerReceived.Enabled = true;
            sendTime = DateTime.Now;
            System.Threading.Thread.Sleep(600);

        }
        /// <summary>
        /// Opens the settings window as a modal dialog centred on this form.
        /// </summary>
        private void tsbtnSetting_Click(object sender, EventArgs e)
        {
            Settings dlg = new Settings();
            dlg.StartPosition = FormStartPosition.CenterParent;
            dlg.ShowDialog(this);
        }
       
        /// <summary>
        /// Opens the `Update` window modally, centred on the screen.
        /// </summary>
        private void tsbtnAbout_Click(object sender, EventArgs e)
        {
            Update dlg = new Update();
            dlg.StartPosition = FormStartPosition.CenterScreen;
            dlg.ShowDialog();

        }
        private void tsbtnExit_Click(object sender, EventArgs e)
        {
            Close();
        }
        /// <summary>
        /// Refills the port list from `SerialPort.GetPortNames()` and selects the first port.
        /// </summary>
        private void btnRefreseCom_Click(object sender, EventArgs e)
        {
            // When no ports are found, the existing list is left unchanged and only a message is
            // shown.
            if (System.IO.Ports.SerialPort.GetPortNames().Length == 0)
            {
                MessageBox.Show("本地没有检测到COM口，请检查COM口！", "提示");
                return;
            }
            cmbPortName.Items.Clear();

            foreach (string s in System.IO.Ports.SerialPort.GetPortNames())
            {
                cmbPortName.Items.Add(s);
            }
            cmbPortName.SelectedIndex = 0;
        }
        /// <summary>
        /// 打开关闭串口
        /// </summary>
        private void btnOpenCom_Click(object sender, EventArgs e)
        {
            try
            {
                // Toggles the port. Closing sets `rowIndex` to -1. Opening applies the `baudRate`,
                // `dataBits`, `stopBits` and `parity` fields, with the last two parsed by enum
                // name, and uses the selected port name. A bad name, a busy port or an unparsable
                // enum text throws, and the catch below reports it.
                if (comport.IsOpen)  //如果是打开状态
                {
                     
                    comport.Close();
                    rowIndex = -1;
                }
                else  //如果是关闭状态，进行参数配置
                {
                    //波特率
                    comport.BaudRate = baudRate;
                    //数据位
                    comport.DataBits = dataBits;
                    //停止位
                    comport.StopBits = (StopBits)System.Enum.Parse(typeof(StopBits), stopBits);
                    //校验位
                    comport.Parity = (Parity)System.Enum.Parse(typeof(Parity), parity);
                    //端口号
                    comport.PortName = cmbPortName.Text;

                    comport.Open();
                }
                // Port selection and refresh are enabled only while the port is closed, and the
                // send box and send button only while it is open.
                cmbPortName.Enabled = btnRefreseCom.Enabled = !comport.IsOpen;
                txtSend.Enabled = btnSend.Enabled = comport.IsOpen;
                // The caption set here is the one every command handler compares with "打开端口".
                if (comport.IsOpen)
                    btnOpenCom.Text = "关闭端口";
                else
                    btnOpenCom.Text = "打开端口";
                if (comport.IsOpen)
                {
                    this.txtSend.Focus();
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show("端口打开失败！" + ex.Message, "提示");
            }
        }

        private void skinButton12_Click(object sender, EventArgs e)
        {

        }

        private void skinButton9_Click(object sender, EventArgs e)
        {

        }

        /// <summary>
        /// Showing the meter list widens the form to 1362 pixels so the list has room. Hiding it
        /// shrinks the form back to 1007.
        /// </summary>
        private void chkShowInList_CheckedChanged(object sender, EventArgs e)
        {
            grbMeterInfoList.Visible = chkShowInList.Checked;
            if (chkShowInList.Checked)
            {
                this.Width = 1362;
            }
            else
            {
                this.Width = 1007;
            }
        }

        private void chkSendHex_CheckedChanged(object sender, EventArgs e)
        {

        }

        private void skinButton1_Click(object sender, EventArgs e)
        {

        }

      
        /// <summary>
        /// Sends the read frame for CIMI and signal strength (command bytes 06 07 08 09 00 88). It
        /// builds the frame here with the same checksum, end byte, prefix and 600 ms pause as the
        /// "set sampling" button.
        /// </summary>
        private void button11_Click_1(object sender, EventArgs e)
        {
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }
            string address = CollectAddr.Text.ToString();
            Analysis analys = new Analysis();
            // Converts the typed address using the length in `comboBox1`, the code in
            // `CollectCode` and the protocol in `comboBox3`. Unlike the inline padding, no minimum
            // length is checked first.
            address = analys.AddressTranslation(comboBox1.Text.ToString(), CollectCode.Text.ToString(), address, comboBox3.Text.ToString());
            string FramesStr = "68 " + address + " 06 07 08 09 00 88";
            FramesStr = FramesStr.Replace(" ", "");
            byte[] Frames = TypeConvert.HexStringToByte(FramesStr);
            //计算帧内容字节和
            byte VerifyData = Verify.GetVerifyFramesSum(Frames);
            byte[] Frames1 = new byte[Frames.Length + 1];
            System.Array.Copy(Frames, Frames1, Frames.Length);
            Frames1[Frames1.Length - 1] = VerifyData;
            FramesStr = TypeConvert.ByteToHexString(Frames1) + "16";
            FramesStr = FramesStr.Replace(" ", "");
            // The prefix goes in front only after the checksum and "16" are added, so it is
            // excluded from the sum.
            FramesStr = txt_code.Text.ToString() + FramesStr;
            byte[] sendBuf = TypeConvert.HexStringToByte(FramesStr);
            comport.Write(sendBuf, 0, sendBuf.Length);
            txtSend.Text = "发送  CIMI和信号强度读取帧成功！";
            Log.Write(txtReceived, txtSend.Text, "发送");
            //格式化
            string tmp = Regex.Replace(FramesStr, ".{2}", "$0 ");
            Log.Write(txtReceived, tmp, "发送");
            rowIndex = 0;
            timerReceived.Enabled = true;
            sendTime = DateTime.Now;
            System.Threading.Thread.Sleep(600);
        }

        /// <summary>
        /// Queries the upload platform address with code FF. Only the spaced frame body goes to
        /// `sendStr`, without checksum or end byte.
        /// </summary>
        private void button12_Click_1(object sender, EventArgs e)
        {
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }
            string address = CollectAddr.Text.ToString();
            Analysis analys = new Analysis();
            address = analys.AddressTranslation(comboBox1.Text.ToString(), CollectCode.Text.ToString(), address, comboBox3.Text.ToString());
            // This uses the same command bytes as the platform switch in `button10_Click_2`, where
            // FF is the "查询" entry.
            string str = "68 " + address + " 97 96 95 94 93 FF";
            string text = "发送  上传平台地址读取帧成功！";
            sendStr(str, text);
        }
        /// <summary>
        /// Queries the upload frequency, using the command bytes that `button8_Click_1` uses to set
        /// it, with FF as the value.
        /// </summary>
        private void button13_Click_1(object sender, EventArgs e)
        {
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }
            string address = CollectAddr.Text.ToString();
            Analysis analys = new Analysis();
            address = analys.AddressTranslation(comboBox1.Text.ToString(), CollectCode.Text.ToString(), address, comboBox3.Text.ToString());
            string str = "68 " + address + " D7 D6 D5 D4 D3 FF";
            string text = "发送  上传频率读取帧成功！";
            sendStr(str, text);
        }
        /// <summary>
        /// 获取模组版本号
        /// </summary>

        private void button16_Click_2(object sender, EventArgs e)
        {
            // This body ends right after the command bytes and has no data byte, unlike the other
            // read frames.
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }
            string address = CollectAddr.Text.ToString();
            Analysis analys = new Analysis();
            address = analys.AddressTranslation(comboBox1.Text.ToString(), CollectCode.Text.ToString(), address, comboBox3.Text.ToString());
            string str = "68 " + address + " 49 48 47 46 45 ";
            string text = "发送  模组版本号读取帧！";
            sendStr(str, text);
        }

        /// <summary>
        /// Sends the data read frame (03 03 90 1F 00). This is the one handler that accepts an
        /// empty address.
        /// </summary>
        private void button14_Click_2(object sender, EventArgs e)
        {
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }
            string address = CollectAddr.Text.ToString();
            // An empty address becomes 'A' repeated to the selected length, for example 14
            // characters of 'A' when the length is "14". `Convert.ToInt32` throws if the length
            // text is not a number.
            if (string.IsNullOrEmpty(address))
            {
                address = address.PadLeft(Convert.ToInt32(comboBox1.Text.ToString()), 'A');
            }
            Analysis analys = new Analysis();
            address = analys.AddressTranslation(comboBox1.Text.ToString(), CollectCode.Text.ToString(), address, comboBox3.Text.ToString());
            // Spaces are removed here before the text is passed on, while most other callers pass
            // `sendStr` spaced text.
            string str = "68 " + address + " 03 03 90 1F 00";
            str = str.Replace(" ", "");
            string text = "发送  数据读取帧！";
            sendStr(str, text);
        }

        /// <summary>
        /// Reads the module IP and port, using the command bytes that `button9_Click_1` sends in
        /// reverse order to set them.
        /// </summary>
        private void button19_Click_1(object sender, EventArgs e)
        {
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }
            string address = CollectAddr.Text.ToString();
            Analysis analys = new Analysis();
            address = analys.AddressTranslation(comboBox1.Text.ToString(), CollectCode.Text.ToString(), address, comboBox3.Text.ToString());
            string str = "68 " + address + "43 4D 43 4E 42";
            string text = "发送  模组IP和端口读取帧！";
            sendStr(str, text);
        }

        /// <summary>
        /// Reads the device time (36 35 2F 00), using bytes next to the 35 34 1F 00 that
        /// `btnSetTime_Click` uses to set it.
        /// </summary>
        private void button17_Click_1(object sender, EventArgs e)
        {
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }
            string address = CollectAddr.Text.ToString();
            Analysis analys = new Analysis();
            address = analys.AddressTranslation(comboBox1.Text.ToString(), CollectCode.Text.ToString(), address, comboBox3.Text.ToString());
            string str = "68" + address + "36 35 2F 00";
            string text = "发送  时间读取帧！";
            sendStr(str, text);
        }

        /// <summary>
        /// Reads the sampling factor like `skinButton45_Click`, but with the translated address and
        /// through `sendStr`.
        /// </summary>
        private void button18_Click_1(object sender, EventArgs e)
        {
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }
            string address = CollectAddr.Text.ToString();
            Analysis analys = new Analysis();
            address = analys.AddressTranslation(comboBox1.Text.ToString(), CollectCode.Text.ToString(), address, comboBox3.Text.ToString());
            string str = "68" + address + "A196959493FF";
            string text = "发送  模块采样系数！";
            sendStr(str, text);
        }

        /// <summary>
        /// Sends the NB parameter read frame (16 17 18 19 00) to the translated address.
        /// </summary>
        private void button20_Click_1(object sender, EventArgs e)
        {
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }
            string address = CollectAddr.Text.ToString();
            Analysis analys = new Analysis();
            address = analys.AddressTranslation(comboBox1.Text.ToString(), CollectCode.Text.ToString(), address, comboBox3.Text.ToString());
            string str = "68" + address + "16 17 18 19 00";
            string text = "发送  读取NB参数命令！";
            sendStr(str, text);
        }
        /// <summary>
        /// 旧表换表相关：设置表底数
        /// </summary>
        private void button2_Click(object sender, EventArgs e)//设置表底数
        {
            // Builds the meter-replacement frame. It is sent to the old meter's address and
            // carries the new address and the starting reading.
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }
            // The reading must parse as a double. The parsed value itself is not used; the digits
            // are taken again from the text below.
            if (txt_num.Text == "" || !double.TryParse(txt_num.Text, out _))
            {
                MessageBox.Show("请输入表底数！");
                txt_num.Focus();
                return;
            }
            string oldAddress = txt_oldAdress.Text.ToString();
            Analysis analys = new Analysis();
            // The old address is converted with the code in `textBox1`, and the new address with
            // `CollectCode`. Both use the same length and protocol choices.
            oldAddress = analys.AddressTranslation(comboBox1.Text.ToString(), textBox1.Text.ToString(), oldAddress, comboBox3.Text.ToString());
            string CollectAddrString = CollectAddr.Text.ToString();
            CollectAddrString = analys.AddressTranslation(comboBox1.Text.ToString(), CollectCode.Text.ToString(), CollectAddrString, comboBox3.Text.ToString());
            // The whole part is the floor of the reading, so "123.9" gives 123.
            int father = Convert.ToInt32(Math.Floor(Convert.ToDouble(txt_num.Text.ToString())));
            string str1 = "";
            string str0 = "";
            // With three decimal places the reading is 10 digits carrying 4 fraction digits,
            // followed by 20 zero digits. Otherwise it is 8 digits carrying 2 fraction digits,
            // followed by 22 zeros. Both layouts total 30 hex digits.
            if (spotLen.Text == "3")//5+3
            {
                string childrenStr = "0000";
                if (txt_num.Text.ToString().Contains("."))
                {
                    childrenStr = txt_num.Text.ToString().Split('.')[1];
                    childrenStr = childrenStr.PadRight(4, '0');
                    childrenStr = childrenStr.Substring(0, 4);
                }
                // The fraction is right-padded and cut to 4 digits. For "123.4" this gives "4000",
                // then "1234000", then "0001234000".
                str1 = System.Convert.ToString(father).Replace(".", "") + childrenStr;
                str1 = str1.PadLeft(10, '0');
                str0 = "00000000000000000000";
            }
            else
            {
                // Same as above with 2 fraction digits. "123.4" gives "40", then "12340", then
                // "00012340".
                string childrenStr = "00";
                if (txt_num.Text.ToString().Contains("."))
                {
                    childrenStr = txt_num.Text.ToString().Split('.')[1];
                    childrenStr = childrenStr.PadRight(2, '0');
                    childrenStr = childrenStr.Substring(0, 2);
                }
                str1 = System.Convert.ToString(father).Replace(".", "") + childrenStr;
                str1 = str1.PadLeft(8, '0');
                str0 = "0000000000000000000000";
            }
            
            // Frame order: start 68, old address, command bytes 53 1A 0B 74 00, new address,
            // reading, zero filler.
            string str = "68" + oldAddress + "531A0B7400" + CollectAddrString + str1 + str0;
            string text = "发送  表地址和表底数设置帧成功！";
            sendStr(str, text);
            // Raised only after the frame has been handed to `sendStr`. A validation failure above
            // returns before this point.
            isSetMeterAddr = true;
        }

        /// <summary>
        /// Switches the upload platform, or queries it with "查询". It pads the address inline as
        /// `skinButton48_Click` does, but keeps it in the shared `Addr` field.
        /// </summary>
        private void button10_Click_2(object sender, EventArgs e)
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
            switch (comboBox1.Text)
            {
                case "12":
                    if (Addr.Length < 12)
                    {
                        Addr = "10" + Addr.PadLeft(10, '0');
                    }
                    Addr = Addr.Insert(2, "0000");
                    break;
                case "13":
                    Addr = Addr.Insert(2, "000");
                    break;
                default:
                    Addr = Addr.Insert(2, "00");
                    break;
            }
            // Maps the platform choice in `cmb_text` to its code byte. Any text that is not one of
            // the four keys makes the indexer throw `KeyNotFoundException`.
            Dictionary<string, string> dic2 = new Dictionary<string, string>();
            dic2.Add("测试平台", "77");
            dic2.Add("正式平台", "88");
            dic2.Add("AEP平台", "99");
            dic2.Add("查询", "FF");
            var s = dic2[cmb_text.Text.ToString()];
            byte[] buffer = TypeConvert.HexStringToByte(("68 " + Addr + " 97 96 95 94 93" + s).Replace(" ", ""));
            //计算帧内容字节和
            byte verify = Verify.GetVerifyFramesSum(buffer);
            byte[] buffer1 = new byte[buffer.Length + 1];
            System.Array.Copy(buffer, buffer1, buffer.Length);
            buffer1[buffer1.Length - 1] = verify;
            // The hex text always ends with "16", so it is never empty and the block below always
            // runs.
            string tmpStr = (TypeConvert.ByteToHexString(buffer1) + "16").Replace(" ", "");

            if (!string.IsNullOrEmpty(tmpStr))
            {
                string sendDataStr = tmpStr;
                sendDataStr = txt_code.Text.ToString() + sendDataStr;
                byte[] sendBuf = TypeConvert.HexStringToByte(sendDataStr);
                comport.Write(sendBuf, 0, sendBuf.Length);
                txtSend.Text = "发送上传平台地址切换读取帧成功！";
                Log.Write(txtReceived, txtSend.Text, "发送");
                //格式化
                string tmp = Regex.Replace(sendDataStr, ".{2}", "$0 ");
                Log.Write(txtReceived, tmp, "发送");
                // Unlike `skinButton48_Click`, this neither resets `rowIndex` nor pauses after
                // sending.
                timerReceived.Enabled = true;
                sendTime = DateTime.Now;
            }
        }

        /// <summary>
        /// Sends the NB valve command with 55 as the last data byte. `button5_Click` sends AA in
        /// the same place.
        /// </summary>
        private void button3_Click_1(object sender, EventArgs e)
        {
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }
            string address = CollectAddr.Text.ToString();
            Analysis analys = new Analysis();
            address = analys.AddressTranslation(comboBox1.Text.ToString(), CollectCode.Text.ToString(), address, comboBox3.Text.ToString());
            string str = "68 " + address + " 04 04 A0 17 00 55 ";
            string text = "发送  NB开阀！";
            sendStr(str, text);
        }

        /// <summary>
        /// Same frame as the valve-open button, with AA in place of 55 as the last byte.
        /// </summary>
        private void button5_Click(object sender, EventArgs e)
        {
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }
            string address = CollectAddr.Text.ToString();
            Analysis analys = new Analysis();
            address = analys.AddressTranslation(comboBox1.Text.ToString(), CollectCode.Text.ToString(), address, comboBox3.Text.ToString());
            string str = "68 " + address + " 04 04 A0 17 00 AA";
            string text = "发送  NB关阀！";
            sendStr(str, text);
        }
        /// <summary>
        /// 设置时间
        /// </summary>

        private void btnSetTime_Click(object sender, EventArgs e)//设置时间
        {
            // Sets the device clock from either the PC clock or the typed text. Both paths send 12
            // digits after command bytes 35 34 1F 00.
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }
            string timeText = this.txtTime.Text.ToString();
            timeText = timeText.Replace(" ", "");

            // With the box ticked, the current time is used, and the typed text is not checked.
            if (this.cboTime.Checked)
            {
                DateTime time = DateTime.Now;
                // Fixed positions in the "yyyy-MM-dd HH:mm:ss" text give the two-digit year,
                // month, day, hour, minute and second, in that order.
                string dt = time.ToString("yyyy-MM-dd HH:mm:ss");
                string st0 = dt.Substring(2, 2).PadLeft(2, '0');
                string st1 = dt.Substring(5, 2).PadLeft(2, '0');
                string st2 = dt.Substring(8, 2).PadLeft(2, '0');
                string st3 = dt.Substring(11, 2).PadLeft(2, '0');
                string st4 = dt.Substring(14, 2).PadLeft(2, '0');
                string st5 = dt.Substring(dt.Length - 2, 2);
                dt = st0 + st1 + st2 + st3 + st4 + st5;
                string str1 = CollectAddr.Text.ToString();
                Analysis analys = new Analysis();
                str1 = analys.AddressTranslation(comboBox1.Text.ToString(), CollectCode.Text.ToString(), str1, comboBox3.Text.ToString());
                string str = "68 " + str1 + " 35 34 1F 00" + dt;
                string text = "发送  时间设置帧成功！";
                sendStr(str, text);
                return;
            }
            // Once spaces are removed, the text must be 18 characters long, which is six two-digit
            // fields each followed by one unit character such as 年 or 月. The untouched placeholder
            // is rejected.
            if (timeText == "年月日时分秒" || timeText.Length != 18)
            {
                MessageBox.Show("请完善时间输入框!");
                txtTime.Focus();
                return;
            }
            // Each field is everything before its unit character, cut to the last two characters.
            // This works because each unit character appears only once, after its own two digits.
            string str2 = timeText.Split('年')[0];
            str2 = str2.Substring(str2.Length - 2, 2);
            string str3 = timeText.Split('月')[0];
            str3 = str3.Substring(str3.Length - 2, 2);
            string str4 = timeText.Split('日')[0];
            str4 = str4.Substring(str4.Length - 2, 2);
            string str5 = timeText.Split('时')[0];
            str5 = str5.Substring(str5.Length - 2, 2);
            string str6 = timeText.Split('分')[0];
            str6 = str6.Substring(str6.Length - 2, 2);
            string str7 = timeText.Split('秒')[0];
            str7 = str7.Substring(str7.Length - 2, 2);
            // Joining the fields gives the same year-to-second, 12-digit layout as the PC-clock
            // path.
            timeText = str2 + str3 + str4 + str5 + str6 + str7;
            string str8 = CollectAddr.Text.ToString();
            Analysis analys1 = new Analysis();
            str8 = analys1.AddressTranslation(comboBox1.Text.ToString(), CollectCode.Text.ToString(), str8, comboBox3.Text.ToString());
            string str9 = "68 " + str8 + " 35 34 1F 00" + timeText;
            string text1 = "发送  时间设置帧成功！";
            sendStr(str9, text1);

        }
        /// <summary>
        /// 设置采样系统
        /// </summary>
        private void button7_Click_1(object sender, EventArgs e)//设置采样系统
        {
            // Sets the sampling factor with the same CC/AA/BB codes as `skinButton48_Click`, using
            // the translated address and `sendStr`.
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }
            string address = CollectAddr.Text.ToString();
            Analysis analys = new Analysis();
            address = analys.AddressTranslation(comboBox1.Text.ToString(), CollectCode.Text.ToString(), address, comboBox3.Text.ToString());
            // The factor "1" sends CC, "0.1" sends AA, and any other choice sends BB.
            string str2 = "";
            if (comboBox2.Text == "1")
            {
                str2 = "CC";
            }
            else if(comboBox2.Text== "0.1")
            {
                str2 = "AA";
            }
            else
            {
                str2 = "BB";
            }
            string str = "68 " + address + " A196959493" + str2;
            string text = "发送  设置采样系数命令！";
            sendStr(str, text);
        }
        /// <summary>
        /// 设置上传频率
        /// </summary>
        private void button8_Click_1(object sender, EventArgs e)//设置上传频率
        {
            // Sets the upload frequency, a whole number from 1 to 24. The translated address goes
            // into the shared `Addr` field.
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }
            string address = CollectAddr.Text.ToString();
            Analysis analys = new Analysis();
            Addr = analys.AddressTranslation(comboBox1.Text.ToString(), CollectCode.Text.ToString(), address, comboBox3.Text.ToString());
            Dictionary<string, string> dic = new Dictionary<string, string>();
            // Literal "0" and "00" get their own message before the general format check.
            if (Base2text.Text.ToString() == "0" | Base2text.Text.ToString() == "00")
            {
                MessageBox.Show("上传频率不能为0！");
                return;
            }
            // Any other text for which `Conversion.ToInt32` returns 0 is reported as a format
            // error.
            if (Conversion.ToInt32(Base2text.Text.ToString(), 0) == 0)
            {
                MessageBox.Show("上传频率格式错误！");
                return;
            }
            if (Conversion.ToInt32(Base2text.Text.ToString(), 0) > 24)
            {
                MessageBox.Show("上传频率不能大于24！");
                return;
            }
            string str2 = "";
            // For the "哈尔滨协议" protocol, the value is sent as a two-digit hex byte. For example, 12
            // becomes "0C".
            if (comboBox3.Text.ToString() == "哈尔滨协议")
            {
                str2 = System.Convert.ToString(System.Convert.ToInt32(Base2text.Text.ToString()), 16).PadLeft(2, '0');
            }
            else
            {
                // For other protocols, 22 to 24 are sent as their digits, and 1 to 21 are sent
                // as 21 minus the value in two digits, for example 3 becomes "18".
                if (Conversion.ToInt32(Base2text.Text.ToString(), 0) > 21)
                {
                    // Values 22 to 24 are sent as their decimal digits, "22" to "24".
                    str2 = Conversion.ToInt32(Base2text.Text.ToString(), 0).ToString();
                }
                else
                {
                    dic.Add("1", "20");
                    dic.Add("2", "19");
                    dic.Add("3", "18");
                    dic.Add("4", "17");
                    dic.Add("5", "16");
                    dic.Add("6", "15");
                    dic.Add("7", "14");
                    dic.Add("8", "13");
                    dic.Add("9", "12");
                    dic.Add("10", "11");
                    dic.Add("11", "10");
                    dic.Add("12", "09");
                    dic.Add("13", "08");
                    dic.Add("14", "07");
                    dic.Add("15", "06");
                    dic.Add("16", "05");
                    dic.Add("17", "04");
                    dic.Add("18", "03");
                    dic.Add("19", "02");
                    dic.Add("20", "01");
                    dic.Add("21", "00");
                    // The keys are unpadded numbers, so the text is looked up as its number, "05"
                    // as "5".
                    str2 = dic[Conversion.ToInt32(Base2text.Text.ToString(), 0).ToString()];
                }
            }

            // Frame body: start 68, address, command bytes D7 D6 D5 D4 D3, then the encoded
            // frequency. It is finished here with the checksum, "16" and the prefix.
            byte[] buffer = TypeConvert.HexStringToByte(("68 " + Addr + " D7 D6 D5 D4 D3" + str2).Replace(" ", ""));
            //计算帧内容字节和
            byte verify = Verify.GetVerifyFramesSum(buffer);
            byte[] buffer1 = new byte[buffer.Length + 1];
            System.Array.Copy(buffer, buffer1, buffer.Length);
            buffer1[buffer1.Length - 1] = verify;
            string tmpStr = (TypeConvert.ByteToHexString(buffer1) + "16").Replace(" ", "");
            if (!string.IsNullOrEmpty(tmpStr))
            {
                string sendDataStr = tmpStr;
                sendDataStr = txt_code.Text.ToString() + sendDataStr;
                byte[] sendBuf = TypeConvert.HexStringToByte(sendDataStr);
                comport.Write(sendBuf, 0, sendBuf.Length);
                txtSend.Text = "发送上传频率设置帧成功！";
                Log.Write(txtReceived, txtSend.Text, "发送");
                //格式化
                string tmp = Regex.Replace(sendDataStr, ".{2}", "$0 ");
                Log.Write(txtReceived, tmp, "发送");
                timerReceived.Enabled = true;
                sendTime = DateTime.Now;
            }
        }
        /// <summary>
        /// 设置IP和端口
        /// </summary>
        private void button9_Click_1(object sender, EventArgs e)//设置IP和端口
        {
            // Sets the module's server IP and port, sending the four IP bytes and a two-byte port
            // after command bytes 4E 42 43 4D 43.
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }
            string p = CollectAddr.Text.ToString();
            Analysis analys = new Analysis();
            // The translated address is stored in the shared `Addr` field and copied to
            // `strAddress` for the frame.
            Addr = analys.AddressTranslation(comboBox1.Text.ToString(), CollectCode.Text.ToString(), p, comboBox3.Text.ToString());
            string strAddress = Addr;
            string str = IPInput.Text.ToString();
            // The IP text is read as four 3-digit groups at positions 0, 4, 8 and 12, so it must
            // be zero-padded, like "010". Each group becomes a two-digit hex byte, so "010"
            // becomes "0A".
            string s1 = System.Convert.ToInt32(str.Substring(0, 3)).ToString("X");
            string s2 = System.Convert.ToInt32(str.Substring(4, 3)).ToString("X");
            string s3 = System.Convert.ToInt32(str.Substring(8, 3)).ToString("X");
            string s4 = System.Convert.ToInt32(str.Substring(12, 3)).ToString("X");
            str = s1.PadLeft(2, '0') + s2.PadLeft(2, '0') + s3.PadLeft(2, '0') + s4.PadLeft(2, '0');
            // The port is written as four hex digits. For example, 1000 becomes "3E8", which is
            // padded to "03E8".
            string strPort = PortInput.Text.ToString();
            strPort = System.Convert.ToInt32(strPort).ToString("X");
            strPort = strPort.PadLeft(4, '0');
            byte[] buffer = TypeConvert.HexStringToByte(("68 " + strAddress + "4E 42 43 4D 43 " + str + strPort).Replace(" ", ""));
            //计算帧内容字节和
            byte verify = Verify.GetVerifyFramesSum(buffer);
            byte[] buffer1 = new byte[buffer.Length + 1];
            System.Array.Copy(buffer, buffer1, buffer.Length);
            buffer1[buffer1.Length - 1] = verify;
            string TmpStr = (TypeConvert.ByteToHexString(buffer1) + "16").Replace(" ", "");

            if (!string.IsNullOrEmpty(TmpStr))
            {
                string sendDataStr = TmpStr;
                sendDataStr = txt_code.Text.ToString() + sendDataStr;
                byte[] sendBuf = TypeConvert.HexStringToByte(sendDataStr);
                comport.Write(sendBuf, 0, sendBuf.Length);
                txtSend.Text = "发送模组IP和端口设置帧成功！";
                Log.Write(txtReceived, txtSend.Text, "发送");
                //格式化
                string tmp = Regex.Replace(sendDataStr, ".{2}", "$0 ");
                Log.Write(txtReceived, tmp, "发送");
                // Like the other handlers that finish their own frame, this enables the receive
                // timer and records the send time, without resetting `rowIndex`.
                timerReceived.Enabled = true;
                sendTime = DateTime.Now;
            }
             

        }
    }
}
