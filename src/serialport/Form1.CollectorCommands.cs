/*
 * Builds and sends collector command frames over the serial port, turns fixed-layout hex strings
 * from sampling modules into readable multi-line text, and keeps a daily Excel list of meter
 * address, IMEI and CIMI. Every command handler first checks that CollectAddr holds 12 characters
 * and CollectCode holds 4, and that btnOpenCom no longer shows the "打开端口" caption. Then it either
 * takes a ready frame from a modal dialog or assembles "68, command byte, address, code, checksum,
 * 16" itself. Each send puts txt_code's text in front, writes the bytes to comport, logs the text
 * and spaced hex to txtReceived, enables timerReceived and stamps sendTime.
 */
using System;
using System.Data;
using System.IO;
using System.IO.Ports;
using System.Linq;
using System.Text.RegularExpressions;
using System.Threading;
using System.Windows.Forms;
using CCWin.SkinControl;
using NPOI.XSSF.UserModel;
using serialport.Util;

namespace serialport
{
    public partial class Form1 : Form
    {
        /// <summary>
        /// 保存表地址和IMEI到本地Excel
        /// </summary>
        private void SaveMeterInfoNow(string meterAddr, string imei, string cimi)
        {
            #region 如果文件夹Excel不存在，就创建

            // Creates the Excel folder under the process's current directory on first use, so the
            // file writes below have somewhere to go.
            if (!Directory.Exists(Environment.CurrentDirectory + "\\\\Excel"))
            {
                Directory.CreateDirectory(Environment.CurrentDirectory + "\\\\Excel");
            }

            #endregion

            #region 如果今天还没有保存的文件，就创建这个文件

            // The date in the name gives one workbook per calendar day, so the duplicate check
            // below only looks at entries saved today.
            var excelPath = Environment.CurrentDirectory + "\\Excel\\保存表地址和IMEI" + DateTime.Now.ToString("yyyy-MM-dd") + ".xls";
            if (!File.Exists(excelPath))
            {
                // An empty file is created and its stream closed at once, so the file handle is
                // released before ExcelHelper writes to the same path.
                File.Create(excelPath).Close();
                // The three string columns are fixed in the order address, IMEI, CIMI, and the
                // positional writes dr[0..2] and the ItemArray below rely on that order. A single
                // blank row is written along with the headers.
                DataTable dtHead = new DataTable() { Columns = { { "表地址", typeof(string) }, { "IMEI", typeof(string) }, { "CIMI", typeof(string) } } };
                DataRow row = dtHead.NewRow();
                row[0] = "";
                row[1] = "";
                row[2] = "";
                dtHead.Rows.Add(row);
                ExcelHelper.DataTableToExcel(dtHead, excelPath);
            }

            #endregion

            #region 刷新一次excel

            // The whole day's sheet is read back into memory on every call, so each save costs one
            // full read and, for new entries, one full rewrite.
            var table = ExcelHelper.ImportExcelToDataTable(excelPath);

            #endregion

            #region 查询有没需要保存的数据

            bool isThere = false;
            if (table != null && table.Rows.Count > 0)
            {
                // Builds a DataTable.Select filter on the IMEI column. A null IMEI is matched as
                // an empty string, and single quotes are doubled so they cannot end the literal
                // early, e.g. 86'1 becomes IMEI='86''1'.
                isThere = (table.Select(string.Format("IMEI='{0}'", (imei ?? "").Replace("'", "''"))).Length > 0);
            }

            #endregion

            #region 如果查询出来是没有需要保存的数据 ，就保存

            // Duplicates are judged by IMEI alone, so a repeated IMEI with a different address or
            // CIMI is not written again.
            if (!isThere)
            {
                DataRow dr = table.NewRow();
                dr[0] = meterAddr;
                dr[1] = imei;
                dr[2] = cimi;
                table.Rows.Add(dr);
                ExcelHelper.DataTableToExcel(table, excelPath);
            }

            #endregion

            #region 如果界面上选择显示出所有的表IMEI，就在这里显示

            // The on-screen list is updated whether or not the entry was new to the file, so a
            // repeated IMEI still appears again in the grid.
            if (chkShowInList.Checked)
            {

                // When dtTemp is still null it becomes the very table just read from the file, so
                // the row added next goes into that in-memory table after the file has already
                // been written.
                if (dtTemp == null)
                {
                    dtTemp = table;
                }


                // dtTemp needs the same three-column layout as the sheet, because ItemArray is
                // assigned positionally.
                DataRow tempRow = dtTemp.NewRow();
                tempRow.ItemArray = new object[] { meterAddr, imei, cimi };
                dtTemp.Rows.Add(tempRow);
                #region 在界面中显示出来

                // The grid row is filled cell by cell in the same address, IMEI, CIMI order as the
                // table.
                int rowIndex = dgv_MetersInfo.Rows.Add();
                dgv_MetersInfo.Rows[rowIndex].Cells[0].Value = meterAddr;
                dgv_MetersInfo.Rows[rowIndex].Cells[1].Value = imei;
                dgv_MetersInfo.Rows[rowIndex].Cells[2].Value = cimi;
                // Scrolls so the newest row is visible.
                dgv_MetersInfo.FirstDisplayedScrollingRowIndex = dgv_MetersInfo.Rows.Count - 1;

                #endregion

            }

            #endregion
        }

        /// <summary>
        /// 获取采样模块 A帧长度23字节数据解析
        /// </summary>
        /// <param name="strDataA">要解析的字符串数据</param>
        /// <returns></returns>
        public string GetSamplingDataMsg(string strDataA)
        {
            string strFullMsg = "";

            // Spaces are stripped so that every byte is exactly two hex characters, and byte n
            // starts at character 2n. Byte 0 is skipped.
            strDataA = strDataA.Replace(" ", "");
            // Byte 1 is expanded to an 8-character binary string with the most significant bit
            // first, so Substring(0,4) is the high nibble and Substring(4,4) the low nibble.
            string ctlStr = Convert.ToString(Convert.ToInt32(strDataA.Substring(2, 2), 16), 2).PadLeft(8, '0');
            // The low nibble is shown as frame length, the high nibble as control code, and the
            // high nibble times 125 as milliseconds. For example, byte 3A gives 00111010, which
            // shows length 10, code 3 and 375ms.
            strFullMsg += "帧长：" + (Convert.ToInt32(ctlStr.Substring(4, 4), 2)).ToString() + " 控制码：" + Convert.ToInt32(ctlStr.Substring(0, 4), 2).ToString() + " 时间：" + (Convert.ToInt32(ctlStr.Substring(0, 4), 2) * 125).ToString() + "ms";
            // The version byte is shown as its two raw hex characters, not converted to decimal.
            strFullMsg += "\r\n小板软件版本号：" + strDataA.Substring(4, 2);
            strFullMsg += "\r\n通道0信号强度：" + Convert.ToInt32(strDataA.Substring(6, 2), 16).ToString();
            strFullMsg += "\r\n通道1信号强度：" + Convert.ToInt32(strDataA.Substring(8, 2), 16).ToString();
            // Absolute difference of the two channel strengths (bytes 3 and 4, decimal).
            int zifu = Math.Abs((Convert.ToInt32(strDataA.Substring(6, 2), 16) - Convert.ToInt32(strDataA.Substring(8, 2), 16)));
            // A difference above 5 is reported as the text "FF" instead of the number. For
            // example, 0x20 and 0x1A give 32−26=6 and show FF, while 32 and 28 show 4.
            strFullMsg += "\r\n通道信号强度差值：" + (zifu > 5 ? "FF" : zifu.ToString());
            // Bytes 5–6 go through the form's Reverse and ConvertHexToSIntStr helpers. The decimal
            // result is divided by 1000 and rounded to three places.
            strFullMsg += "\r\n累计净脉冲数 ：" + Math.Round(Convert.ToDecimal(ConvertHexToSIntStr(Reverse(strDataA.Substring(10, 4)))) / 1000, 3).ToString();
            // Byte 7 is shown after passing its decimal value through ConvertTodouble. Bytes 8 to
            // 11 are not displayed.
            strFullMsg += "\r\n累计反向脉冲 ：" + ConvertTodouble(Convert.ToInt32(strDataA.Substring(14, 2), 16).ToString());
            // Bytes 12 and 13 are expanded to 8-character binary strings, most significant bit
            // first, for the flag checks below.
            string disMsgA = Convert.ToString(Convert.ToInt32(strDataA.Substring(24, 2), 16), 2).PadLeft(8, '0');
            string disMsgB = Convert.ToString(Convert.ToInt32(strDataA.Substring(26, 2), 16), 2).PadLeft(8, '0');

            // The flags from byte 12 are read by position in the ReverseAll result of disMsgA, at
            // positions 2, 3 and 4.
            string tempCodeA = StrHelper.ReverseAll(disMsgA);

            if (tempCodeA.Substring(2, 1) == "0")
            {
                strFullMsg += "\r\n信号强度刷新是否失败 ：成功";
            }
            else
            {
                strFullMsg += "\r\n信号强度刷新是否失败 ：失败";
            }

            if (tempCodeA.Substring(3, 1) == "1")
            {
                strFullMsg += "\r\n当前采样模式 ：快采样状态";
            }
            else
            {
                strFullMsg += "\r\n当前采样模式 ：默认";
            }
            if (tempCodeA.Substring(4, 1) == "1")
            {
                strFullMsg += "\r\n拆表标志 ：模块被拆";
            }
            else
            {
                strFullMsg += "\r\n拆表标志 ：默认";
            }

            // This flag reads disMsgB directly, without ReverseAll, so position 0 here is the most
            // significant bit of byte 13.
            if (disMsgB.Substring(0, 1) == "0")
            {
                strFullMsg += "\r\n异物插入标志 ：默认";
            }
            else
            {
                strFullMsg += "\r\n异物插入标志 ：异物插入";
            }

            return strFullMsg;
        }

        /// <summary>
        ///获取采样wf-3-002信息解析
        /// </summary>
        /// <param name="strDataA">要解析的字符串数据</param>
        /// <returns></returns>
        public string GetSamplingWF3002DataMsg(string strDataA)
        {
            string strFullMsg = "";
            // Same layout rule as above: spaces removed, byte n at character 2n. Bytes 0 to 2 are
            // not displayed.
            strDataA = strDataA.Replace(" ", "");
            // Bytes 5 and 6 are also kept as numbers so that their sum can be shown further down.
            double W1 = Convert.ToInt32(strDataA.Substring(10, 2), 16);
            double W2 = Convert.ToInt32(strDataA.Substring(12, 2), 16);
            strFullMsg += "\r\n主版本号：" + Convert.ToInt32(strDataA.Substring(6, 2), 16).ToString();
            strFullMsg += "\r\n子版本号：" + Convert.ToInt32(strDataA.Substring(8, 2), 16).ToString();
            strFullMsg += "\r\n信号强度：" + Convert.ToInt32(strDataA.Substring(10, 2), 16).ToString();
            strFullMsg += "\r\n信号指示：" + Convert.ToInt32(strDataA.Substring(12, 2), 16).ToString();
            // The displayed sum is byte 5 plus byte 6 in decimal. For example, 0x30 and 0x10 give
            // 48+16=64.
            strFullMsg += "\r\n无磁信号：" + (W1 + W2).ToString();
            // Bytes 7 to 10 (characters 14–21) pass through Reverse and ConvertHexToSIntStr. Bytes
            // 11 to 14 on the next line go the same way but are shown as a double.
            strFullMsg += "\r\n净正向脉冲数 ：" + (Convert.ToDecimal(ConvertHexToSIntStr(Reverse(strDataA.Substring(14, 8)))));
            strFullMsg += "\r\n反向脉冲 ：" + (Convert.ToDouble(ConvertHexToSIntStr(Reverse(strDataA.Substring(22, 8)))));
            // Byte 15 is shown once as raw hex and then expanded to bits, most significant first,
            // for the five flags below.
            string disMsg = Convert.ToString(Convert.ToInt32(strDataA.Substring(30, 2), 16), 2).PadLeft(8, '0');
            strFullMsg += "\r\n状态码 ：" + strDataA.Substring(30, 2);
            // The five flags read positions 0 through 4 of the ReverseAll result. A "0" at each
            // position selects the first, default-style message.
            string tempCodeA = StrHelper.ReverseAll(disMsg);

            if (tempCodeA.Substring(0, 1) == "0")
            {
                strFullMsg += "\r\n校准是否成功 ：成功";
            }
            else
            {
                strFullMsg += "\r\n校准是否成功 ：失败";
            }

            if (tempCodeA.Substring(1, 1) == "0")
            {
                strFullMsg += "\r\n当前采样模式 ：默认";
            }
            else
            {
                strFullMsg += "\r\n当前采样模式 ：快速采样状态";
            }

            if (tempCodeA.Substring(2, 1) == "0")
            {
                strFullMsg += "\r\n拆表标志 ：默认";
            }
            else
            {
                strFullMsg += "\r\n拆表标志 ：模块被拆";
            }

            if (tempCodeA.Substring(3, 1) == "0")
            {
                strFullMsg += "\r\n异物插入标志 ：默认";
            }
            else
            {
                strFullMsg += "\r\n异物插入标志 ：异物插入";
            }
            if (tempCodeA.Substring(4, 1) == "0")
            {
                strFullMsg += "\r\n是否曾经校准成功过 ：否";
            }
            else
            {
                strFullMsg += "\r\n是否曾经校准成功过 ：是";
            }
            return strFullMsg;
        }


        /// <summary>
        /// 抄收SCNM1908信息解析
        /// </summary>
        /// <param name="strDataA">要解析的字符串数据</param>
        /// <returns></returns>
        public string GetSCNM1908DataMsg(string strDataA)
        {
            string strFullMsg = "";
            strDataA = strDataA.Replace(" ", "");
            // Byte 1 is the sampling interval and byte 2 the sensitivity, both shown in decimal.
            int SamInTer = Convert.ToInt32(strDataA.Substring(2, 2), 16);
            int Sensi = Convert.ToInt32(strDataA.Substring(4, 2), 16);
            // Byte 3 becomes 8 binary characters with the most significant bit first, so
            // Substring(7,1) is the lowest bit.
            string ctlStr = Convert.ToString(Convert.ToInt32(strDataA.Substring(6, 2), 16), 2).PadLeft(8, '0');
            // The four lowest bits are reported from bit 0 upward. For example, byte 05 gives
            // 00000101: update flag 1, interference 0, metal-insert alarm 1, separation 0. The
            // upper four bits are ignored.
            string state = "信号强度更新标志：" + ctlStr.Substring(7, 1) + "；干扰标志：" + ctlStr.Substring(6, 1) + "；金属片插入报警标志：" + ctlStr.Substring(5, 1) + "；分离报警：" + ctlStr.Substring(4, 1);

            // Bytes 4 to 7 are stored low byte first. Reversing the array and re-reading it as hex
            // gives the value, e.g. 10 27 00 00 becomes 00 00 27 10 = 0x2710 = 10000. With base
            // 16, Convert.ToInt32 reads 8 digits as two's complement, so FFFFFFFF would show as
            // −1.
            byte[] bytes1 = TypeConvert.HexStringToByte(strDataA.Substring(8, 8));
            Array.Reverse(bytes1);
            int posi = Convert.ToInt32(TypeConvert.ByteToHexString(bytes1).Replace(" ", ""), 16);

            // Bytes 8 to 11 are the second four-byte little-endian counter, decoded the same way.
            byte[] bytes2 = TypeConvert.HexStringToByte(strDataA.Substring(16, 8));
            Array.Reverse(bytes2);
            int neai = Convert.ToInt32(TypeConvert.ByteToHexString(bytes2).Replace(" ", ""), 16);

            // Bytes 12–13, 14–15 and 16–17 are two-byte little-endian fields decoded the same way.
            // For example, E8 03 gives 0x03E8 = 1000.
            byte[] bytes3 = TypeConvert.HexStringToByte(strDataA.Substring(24, 4));
            Array.Reverse(bytes3);
            int SigStrA = Convert.ToInt32(TypeConvert.ByteToHexString(bytes3).Replace(" ", ""), 16);

            byte[] bytes4 = TypeConvert.HexStringToByte(strDataA.Substring(28, 4));
            Array.Reverse(bytes4);
            int SigStrB = Convert.ToInt32(TypeConvert.ByteToHexString(bytes4).Replace(" ", ""), 16);

            byte[] bytes5 = TypeConvert.HexStringToByte(strDataA.Substring(32, 4));
            Array.Reverse(bytes5);
            int InterfCount = Convert.ToInt32(TypeConvert.ByteToHexString(bytes5).Replace(" ", ""), 16);


            // Each field goes on its own line, starting with a line break, so the text begins with
            // an empty line.
            strFullMsg += "\r\n采样间隔：" + SamInTer;
            strFullMsg += "\r\n灵敏度：" + Sensi;
            strFullMsg += "\r\n状态：" + state;
            strFullMsg += "\r\n正向脉冲：" + posi;
            strFullMsg += "\r\n反向脉冲：" + neai;
            strFullMsg += "\r\n信号强度A：" + SigStrA;
            strFullMsg += "\r\n信号强度B：" + SigStrB;
            strFullMsg += "\r\n干扰次数：" + InterfCount;

            return strFullMsg;
        }

        /// <summary>
        /// 字符串倒序
        /// </summary>
        /// <param name="str"></param>
        /// <returns></returns>
        public string Turn(string str)
        {
            // Walks from the last character to the first, so "abc" gives "cba". An empty string
            // gives "".
            string result = "";
            for (int i = str.Length - 1; i >= 0; i--)
            {
                result += str[i];
            }
            return result;
        }


        /// <summary>
        /// 清空显示接收到数据的文本框 
        /// </summary>
        private void button4_Click(object sender, EventArgs e)
        {
            txtReceived.Text = "";
        }

        /// <summary>
        /// 是否只能输入数字
        /// </summary>
        private void textBox1_KeyPress(object sender, KeyPressEventArgs e)
        {
            // Ctrl+V (22) and Ctrl+C (3) and the two other listed codes pass straight through and
            // skip the digit check.
            if ((e.KeyChar == (char)22) || (e.KeyChar == (char)3) ||e.KeyChar==(char)70 || e.KeyChar == (char)102)
            {
                e.Handled = false;
            }
            else if ((e.KeyChar < '0') || (e.KeyChar > '9'))
            {
                // Any other non-digit key is swallowed and shows a message box, unless it is one
                // of the listed codes. Each rejected keystroke opens its own box.
                if ((e.KeyChar != 8) && (e.KeyChar != '.') && (e.KeyChar != 13) && (e.KeyChar != 65) && (e.KeyChar != 20))
                {
                    e.Handled = true;
                    MessageBox.Show("请输入数字！", "提示");
                }
            }

            // This check runs after filtering. Code 13 is on the allowed list, so Enter reaches
            // here, and when checkBox2 is ticked it calls button2_Click with the same arguments.
            if (e.KeyChar == (char)13 && checkBox2.Checked)
            {
                button2_Click(sender, e);
            }
        }

        /// <summary>
        /// 是否只能输入数字
        /// </summary>
        private void textBox2_KeyPress(object sender, KeyPressEventArgs e)
        {
            // Same filter as textBox1, but with a shorter list of extra allowed codes and no Enter
            // shortcut.
            if (e.KeyChar == (char)22 || e.KeyChar == (char)3 || e.KeyChar == (char)70 || e.KeyChar == (char)102)
            {
                e.Handled = false;
            }
            else if ((e.KeyChar < '0') || (e.KeyChar > '9'))
            {
                // Only codes 8 and '.' are exempt here, so Enter (13) is rejected with the
                // message.
                if ((e.KeyChar != 8) && (e.KeyChar != '.'))
                {
                    e.Handled = true;
                    MessageBox.Show("请输入数字！", "提示");
                }

            }
        }

        private void groupBox2_Enter(object sender, EventArgs e)
        {
        }

        private void button1_Click(object sender, EventArgs e)
        {
        }

        /// <summary>
        /// 设置终端IP和端口 
        /// </summary>
        private void button2_Click_1(object sender, EventArgs e)
        {
            // The address must be exactly 12 characters and the code exactly 4. These lengths are
            // what make the self-built frames below come out at 6 and 2 bytes. Only length is
            // checked, not whether the characters are hex.
            if ((CollectAddr.Text == "") || (CollectCode.Text == "") || (CollectAddr.Text.Length != 12) || (CollectCode.Text.Length != 4))
            {
                MessageBox.Show("请完善终端地址和厂商代码");
                CollectAddr.Focus();
                return;
            }
            // Addr and Code are stored on the form before the port check, so they change even when
            // the command then stops because the port is closed.
            Addr = CollectAddr.Text.ToString();
            Code = CollectCode.Text.ToString();
            // Whether the port is open is judged only by the button caption. Any text other than
            // "打开端口" counts as open.
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }

            // The dialog builds the frame body itself. An empty or null strIPPort after closing
            // means nothing is sent.
            SetCollectorIP setipport = new SetCollectorIP();

            setipport.StartPosition = FormStartPosition.CenterScreen;
            setipport.ShowDialog();
            if (!String.IsNullOrEmpty(setipport.strIPPort))
            {
                string str = setipport.strIPPort;
                // txt_code's text is put in front of the frame before hex conversion, so it must
                // also be hex with an even length.
                str = txt_code.Text.ToString() + str;
                byte[] buffer = TypeConvert.HexStringToByte(str);
                comport.Write(buffer, 0, buffer.Length);
                txtSend.Text = "发送" + str + "设置终端IP与端口命令";
                Log.Write(this.txtReceived, txtSend.Text, "发送");
                // Inserts a space after every two characters for the log, e.g. "68A0" becomes "68
                // A0 ".
                string strByte = Regex.Replace(str, @".{2}", "$0 ");
                Log.Write(this.txtReceived, strByte, "发送");
                timerReceived.Enabled = true;
                sendTime = DateTime.Now;
            }
            // A form shown with ShowDialog is not disposed when it closes, so it is disposed here
            // after its result has been read.
            setipport.Dispose();
        }

        /// <summary>
        /// 配置终端地址 
        /// </summary>
        private void button3_Click(object sender, EventArgs e)
        {
            if ((CollectAddr.Text == "") || (CollectCode.Text == "") || (CollectAddr.Text.Length != 12) || (CollectCode.Text.Length != 4))
            {
                MessageBox.Show("请完善终端地址和厂商代码");
                CollectAddr.Focus();
                return;
            }

            Addr = CollectAddr.Text.ToString();
            Code = CollectCode.Text.ToString();
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }

            // Same flow as setting IP and port, but the frame comes from
            // SetCollectorAddr.strCollectorAddr.
            SetCollectorAddr collectorAddr = new SetCollectorAddr();
            collectorAddr.StartPosition = FormStartPosition.CenterScreen;
            collectorAddr.ShowDialog();
            if (!String.IsNullOrEmpty(collectorAddr.strCollectorAddr))
            {
                string str = collectorAddr.strCollectorAddr;
                str = txt_code.Text.ToString() + str;
                byte[] buffer = TypeConvert.HexStringToByte(str);
                comport.Write(buffer, 0, buffer.Length);
                txtSend.Text = "发送设置终端地址命令";
                Log.Write(this.txtReceived, txtSend.Text, "发送");
                string strByte = Regex.Replace(str, @".{2}", "$0 ");
                Log.Write(this.txtReceived, strByte, "发送");
                timerReceived.Enabled = true;
                sendTime = DateTime.Now;
            }
            collectorAddr.Dispose();
        }
        /// <summary>
        /// 模拟量报警上下限配置
        /// </summary>
        private void button7_Click(object sender, EventArgs e)
        {
            if ((CollectAddr.Text == "") || (CollectCode.Text == "") || (CollectAddr.Text.Length != 12) || (CollectCode.Text.Length != 4))
            {
                MessageBox.Show("请完善终端地址和厂商代码");
                CollectAddr.Focus();
                return;
            }

            Addr = CollectAddr.Text.ToString();
            Code = CollectCode.Text.ToString();
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }

            // Same dialog-driven flow. The frame is read from strSetLimit after the dialog closes.
            SetLimit setlimit = new SetLimit();
            setlimit.StartPosition = FormStartPosition.CenterScreen;
            setlimit.ShowDialog();
            setlimit.Owner = this;
            if (!String.IsNullOrEmpty(setlimit.strSetLimit))
            {
                string str = setlimit.strSetLimit;
                str = txt_code.Text.ToString() + str;
                byte[] buffer = TypeConvert.HexStringToByte(str);
                comport.Write(buffer, 0, buffer.Length);
                txtSend.Text = "发送模拟量报警上下限命令！";
                Log.Write(this.txtReceived, txtSend.Text, "发送");
                string strByte = Regex.Replace(str, @".{2}", "$0 ");
                Log.Write(this.txtReceived, strByte, "发送");
                timerReceived.Enabled = true;
                sendTime = DateTime.Now;
            }
            setlimit.Dispose();
        }

        /// <summary>
        /// 485参数和数据设置帧命令 
        /// </summary>
        private void button8_Click(object sender, EventArgs e)
        {
            if ((CollectAddr.Text == "") || (CollectCode.Text == "") || (CollectAddr.Text.Length != 12) || (CollectCode.Text.Length != 4))
            {
                MessageBox.Show("请完善终端地址和厂商代码");
                CollectAddr.Focus();
                return;
            }

            Addr = CollectAddr.Text.ToString();
            Code = CollectCode.Text.ToString();
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }

            // Same flow. The 485 frame is read from Set485Parameter's strCollectorAddr property.
            Set485Parameter set485 = new Set485Parameter();
            set485.StartPosition = FormStartPosition.CenterScreen;
            set485.ShowDialog();
            if (!String.IsNullOrEmpty(set485.strCollectorAddr))
            {
                string str = set485.strCollectorAddr;
                str = txt_code.Text.ToString() + str;
                byte[] buffer = TypeConvert.HexStringToByte(str);
                comport.Write(buffer, 0, buffer.Length);
                txtSend.Text = "发送485参数和数据设置帧";
                Log.Write(this.txtReceived, txtSend.Text, "发送");
                string strByte = Regex.Replace(str, @".{2}", "$0 ");
                Log.Write(this.txtReceived, strByte, "发送");
                timerReceived.Enabled = true;
                sendTime = DateTime.Now;
            }
            set485.Dispose();
        }

        /// <summary>
        /// 校时命令 
        /// </summary>
        private void button9_Click(object sender, EventArgs e)
        {
            if ((CollectAddr.Text == "") || (CollectCode.Text == "") || (CollectAddr.Text.Length != 12) || (CollectCode.Text.Length != 4))
            {
                MessageBox.Show("请完善终端地址和厂商代码");
                CollectAddr.Focus();
                return;
            }
            Addr = CollectAddr.Text.ToString();
            Code = CollectCode.Text.ToString();
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }

            SetCollectorTime setcollectorTime = new SetCollectorTime();
            // This dialog is centred on its parent, while the others use the screen centre.
            setcollectorTime.StartPosition = FormStartPosition.CenterParent;
            setcollectorTime.ShowDialog();
            if (!String.IsNullOrEmpty(setcollectorTime.strCollectorAddr))
            {
                string str = setcollectorTime.strCollectorAddr;
                str = txt_code.Text.ToString() + str;
                byte[] buffer = TypeConvert.HexStringToByte(str);
                comport.Write(buffer, 0, buffer.Length);
                txtSend.Text = "发送设置终端时钟";
                Log.Write(this.txtReceived, txtSend.Text, "发送");
                string strByte = Regex.Replace(str, @".{2}", "$0 ");
                Log.Write(this.txtReceived, strByte, "发送");
                timerReceived.Enabled = true;
                sendTime = DateTime.Now;
            }
            setcollectorTime.Dispose();
        }

        /// <summary>
        /// 设备参数读取帧命令  
        /// </summary>
        private void button13_Click(object sender, EventArgs e)
        {
            if ((CollectAddr.Text == "") || (CollectCode.Text == "") || (CollectAddr.Text.Length != 12) || (CollectCode.Text.Length != 4))
            {
                MessageBox.Show("请完善终端地址和厂商代码");
                CollectAddr.Focus();
                return;
            }
            // Handlers that build their own frame keep the address and code in locals and do not
            // update the Addr and Code fields.
            string collectAddr = CollectAddr.Text.ToString();
            string code = CollectCode.Text.ToString();
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }
            // Frame body is 68, command byte A9, the 6 address bytes and the 2 code bytes, 10
            // bytes in all.
            string str = "68 A9" + collectAddr + code;
            str = str.Replace(" ", "");
            byte[] bytes = TypeConvert.HexStringToByte(str);
            // The checksum from Verify.GetVerifyFramesSum is computed over those 10 bytes and
            // appended as the 11th.
            byte code1 = Verify.GetVerifyFramesSum(bytes);
            byte[] tempBytes = new byte[bytes.Length + 1];
            Array.Copy(bytes, tempBytes, bytes.Length);
            tempBytes[tempBytes.Length - 1] = code1;
            // The end byte 16 is added after the checksum, so it is not part of the sum. For
            // example, address 000000000001 and code 0001 give 68 A9 00 00 00 00 00 01 00 01, then
            // the checksum, then 16.
            str = TypeConvert.ByteToHexString(tempBytes) + "16";
            str = str.Replace(" ", "");
            str = txt_code.Text.ToString() + str;
            byte[] buffer = TypeConvert.HexStringToByte(str);
            comport.Write(buffer, 0, buffer.Length);
            txtSend.Text = "发送  设备参数读取帧";
            Log.Write(this.txtReceived, txtSend.Text, "发送");
            string strByte = Regex.Replace(str, @".{2}", "$0 ");
            Log.Write(this.txtReceived, strByte, "发送");
            // Resets the shared rowIndex before a reply is expected.
            rowIndex = 0;
            timerReceived.Enabled = true;
            sendTime = DateTime.Now;
            // Sleeps on the UI thread, freezing the window for 600 ms after each of these
            // self-built sends.
            Thread.Sleep(600);
        }

        /// <summary>
        /// 设置备份数据
        /// </summary>
        private void button15_Click(object sender, EventArgs e)
        {
            if ((CollectAddr.Text == "") || (CollectCode.Text == "") || (CollectAddr.Text.Length != 12) || (CollectCode.Text.Length != 4))
            {
                MessageBox.Show("请完善终端地址和厂商代码");
                CollectAddr.Focus();
                return;
            }

            Addr = CollectAddr.Text.ToString();
            Code = CollectCode.Text.ToString();
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }

            // Dialog-driven like the others. The frame is read from SetBackup.strCollectorAddr.
            SetBackup setbackup = new SetBackup();
            setbackup.StartPosition = FormStartPosition.CenterScreen;
            setbackup.ShowDialog();
            setbackup.Owner = this;
            if (!String.IsNullOrEmpty(setbackup.strCollectorAddr))
            {
                string str = setbackup.strCollectorAddr;
                str = txt_code.Text.ToString() + str;
                byte[] buffer = TypeConvert.HexStringToByte(str);
                comport.Write(buffer, 0, buffer.Length);
                txtSend.Text = "发送备份数据读取帧！";
                Log.Write(this.txtReceived, txtSend.Text, "发送");
                string strByte = Regex.Replace(str, @".{2}", "$0 ");
                Log.Write(this.txtReceived, strByte, "发送");
                timerReceived.Enabled = true;
                sendTime = DateTime.Now;
            }
            setbackup.Dispose();
        }
        /// <summary>
        /// 清除备份数据命令
        /// </summary>
        private void button12_Click(object sender, EventArgs e)
        {
            if ((CollectAddr.Text == "") || (CollectCode.Text == "") || (CollectAddr.Text.Length != 12) || (CollectCode.Text.Length != 4))
            {
                MessageBox.Show("请完善终端地址和厂商代码");
                CollectAddr.Focus();
                return;
            }

            string collectAddr = CollectAddr.Text.ToString();
            string code = CollectCode.Text.ToString();
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }
            // Same 12-byte layout with command byte 8B, checksum and end byte 16 built as above.
            string str = "68 8B" + collectAddr + code;
            str = str.Replace(" ", "");
            byte[] bytes = TypeConvert.HexStringToByte(str);
            byte code1 = Verify.GetVerifyFramesSum(bytes);
            byte[] tempBytes = new byte[bytes.Length + 1];
            Array.Copy(bytes, tempBytes, bytes.Length);
            tempBytes[tempBytes.Length - 1] = code1;
            str = TypeConvert.ByteToHexString(tempBytes) + "16";
            str = str.Replace(" ", "");
            str = txt_code.Text.ToString() + str;
            byte[] buffer = TypeConvert.HexStringToByte(str);
            comport.Write(buffer, 0, buffer.Length);
            txtSend.Text = "发送  清除备份数据命令";
            Log.Write(this.txtReceived, txtSend.Text, "发送");
            string strByte = Regex.Replace(str, @".{2}", "$0 ");
            Log.Write(this.txtReceived, strByte, "发送");
            rowIndex = 0;
            timerReceived.Enabled = true;
            sendTime = DateTime.Now;
            Thread.Sleep(600);

        }
        /// <summary>
        /// 恢复出厂设置命令
        /// </summary>
        private void button11_Click(object sender, EventArgs e)
        {
            if ((CollectAddr.Text == "") || (CollectCode.Text == "") || (CollectAddr.Text.Length != 12) || (CollectCode.Text.Length != 4))
            {
                MessageBox.Show("请完善终端地址和厂商代码");
                CollectAddr.Focus();
                return;
            }

            string collectAddr = CollectAddr.Text.ToString();
            string code = CollectCode.Text.ToString();
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }
            // Same layout with command byte 8A.
            string str = "68 8A" + collectAddr + code;
            str = str.Replace(" ", "");
            byte[] bytes = TypeConvert.HexStringToByte(str);
            byte code1 = Verify.GetVerifyFramesSum(bytes);
            byte[] tempBytes = new byte[bytes.Length + 1];
            Array.Copy(bytes, tempBytes, bytes.Length);
            tempBytes[tempBytes.Length - 1] = code1;
            str = TypeConvert.ByteToHexString(tempBytes) + "16";
            str = str.Replace(" ", "");
            str = txt_code.Text.ToString() + str;
            byte[] buffer = TypeConvert.HexStringToByte(str);
            comport.Write(buffer, 0, buffer.Length);
            txtSend.Text = "发送  恢复出厂设置！";
            Log.Write(this.txtReceived, txtSend.Text, "发送");
            string strByte = Regex.Replace(str, @".{2}", "$0 ");
            Log.Write(this.txtReceived, strByte, "发送");
            rowIndex = 0;
            timerReceived.Enabled = true;
            sendTime = DateTime.Now;
            Thread.Sleep(600);
        }

        private void CollectAddr_TextChanged(object sender, EventArgs e)
        {

        }
        /// <summary>
        /// 获取版本号
        /// </summary>
        private void btn_Obtain_Click(object sender, EventArgs e)
        {
            if ((CollectAddr.Text == "") || (CollectCode.Text == "") || (CollectAddr.Text.Length != 12) || (CollectCode.Text.Length != 4))
            {
                MessageBox.Show("请完善终端地址和厂商代码");
                CollectAddr.Focus();
                return;
            }

            string collectAddr = CollectAddr.Text.ToString();
            string code = CollectCode.Text.ToString();
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }
            // Same layout with command byte A0.
            string str = "68 A0" + collectAddr + code;
            str = str.Replace(" ", "");
            byte[] bytes = TypeConvert.HexStringToByte(str);
            byte code1 = Verify.GetVerifyFramesSum(bytes);
            byte[] tempBytes = new byte[bytes.Length + 1];
            Array.Copy(bytes, tempBytes, bytes.Length);
            tempBytes[tempBytes.Length - 1] = code1;
            str = TypeConvert.ByteToHexString(tempBytes) + "16";
            str = str.Replace(" ", "");
            str = txt_code.Text.ToString() + str;
            byte[] buffer = TypeConvert.HexStringToByte(str);
            comport.Write(buffer, 0, buffer.Length);
            txtSend.Text = "发送  获取版本号！";
            Log.Write(this.txtReceived, txtSend.Text, "发送");
            string strByte = Regex.Replace(str, @".{2}", "$0 ");
            Log.Write(this.txtReceived, strByte, "发送");
            rowIndex = 0;
            timerReceived.Enabled = true;
            sendTime = DateTime.Now;
            Thread.Sleep(600);
        }

        /// <summary>
        /// 获取版本号(兼容以前采集器)
        /// </summary>
        private void button16_Click(object sender, EventArgs e)
        {
            // Unlike the other handlers, a failed check here returns without moving focus to the
            // address box.
            if ((CollectAddr.Text == "") || (CollectCode.Text == "") || (CollectAddr.Text.Length != 12) || (CollectCode.Text.Length != 4))
            {
                MessageBox.Show("请完善终端地址和厂商代码");
                return;
            }

            string collectAddr = CollectAddr.Text.ToString();
            string code = CollectCode.Text.ToString();
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }
            // Same layout with command byte FD.
            string str = "68 FD" + collectAddr + code;
            str = str.Replace(" ", "");
            byte[] bytes = TypeConvert.HexStringToByte(str);
            byte code1 = Verify.GetVerifyFramesSum(bytes);
            byte[] tempBytes = new byte[bytes.Length + 1];
            Array.Copy(bytes, tempBytes, bytes.Length);
            tempBytes[tempBytes.Length - 1] = code1;
            str = TypeConvert.ByteToHexString(tempBytes) + "16";
            str = str.Replace(" ", "");
            str = txt_code.Text.ToString() + str;
            byte[] buffer = TypeConvert.HexStringToByte(str);
            comport.Write(buffer, 0, buffer.Length);
            // The address is included in the status text only for this command.
            txtSend.Text = "发送 " + collectAddr + " 获取版本号！";
            Log.Write(this.txtReceived, txtSend.Text, "发送");
            string strByte = Regex.Replace(str, @".{2}", "$0 ");
            Log.Write(this.txtReceived, strByte, "发送");
            rowIndex = 0;
            timerReceived.Enabled = true;
            sendTime = DateTime.Now;
            Thread.Sleep(600);
        }
        /// <summary>
        /// 标准数据读取帧
        /// </summary>
        private void button17_Click(object sender, EventArgs e)
        {

            if ((CollectAddr.Text == "") || (CollectCode.Text == "") || (CollectAddr.Text.Length != 12) || (CollectCode.Text.Length != 4))
            {
                MessageBox.Show("请完善终端地址和厂商代码");
                CollectAddr.Focus();
                return;
            }

            string collectAddr = CollectAddr.Text.ToString();
            string code = CollectCode.Text.ToString();
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }
            // Same layout with command byte A3.
            string str = "68 A3" + collectAddr + code;
            str = str.Replace(" ", "");
            byte[] bytes = TypeConvert.HexStringToByte(str);
            byte code1 = Verify.GetVerifyFramesSum(bytes);
            byte[] tempBytes = new byte[bytes.Length + 1];
            Array.Copy(bytes, tempBytes, bytes.Length);
            tempBytes[tempBytes.Length - 1] = code1;
            str = TypeConvert.ByteToHexString(tempBytes) + "16";
            str = str.Replace(" ", "");
            str = txt_code.Text.ToString() + str;

            byte[] buffer = TypeConvert.HexStringToByte(str);
            comport.Write(buffer, 0, buffer.Length);
            txtSend.Text = "发送  标准数据读取帧！";
            Log.Write(this.txtReceived, txtSend.Text, "发送");
            string strByte = Regex.Replace(str, @".{2}", "$0 ");
            Log.Write(this.txtReceived, strByte, "发送");
            rowIndex = 0;
            timerReceived.Enabled = true;
            sendTime = DateTime.Now;
            Thread.Sleep(600);

        }
        /// <summary>
        /// 查询IMEI命令
        /// </summary>
        private void button18_Click(object sender, EventArgs e)
        {
            if ((CollectAddr.Text == "") || (CollectCode.Text == "") || (CollectAddr.Text.Length != 12) || (CollectCode.Text.Length != 4))
            {
                MessageBox.Show("请完善终端地址和厂商代码");
                CollectAddr.Focus();
                return;
            }

            string collectAddr = CollectAddr.Text.ToString();
            string code = CollectCode.Text.ToString();
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }
            // The space after 8E is removed by the Replace on the next line, so the bytes come out
            // as 68 8E followed by the address and code.
            string str = "68 8E " + collectAddr + code;
            str = str.Replace(" ", "");
            byte[] bytes = TypeConvert.HexStringToByte(str);
            byte code1 = Verify.GetVerifyFramesSum(bytes);
            byte[] tempBytes = new byte[bytes.Length + 1];
            Array.Copy(bytes, tempBytes, bytes.Length);
            tempBytes[tempBytes.Length - 1] = code1;
            str = TypeConvert.ByteToHexString(tempBytes) + "16";
            str = str.Replace(" ", "");
            str = txt_code.Text.ToString() + str;

            byte[] buffer = TypeConvert.HexStringToByte(str);
            comport.Write(buffer, 0, buffer.Length);
            txtSend.Text = "发送  查询IMEI帧！";
            Log.Write(this.txtReceived, txtSend.Text, "发送");
            string strByte = Regex.Replace(str, @".{2}", "$0 ");
            Log.Write(this.txtReceived, strByte, "发送");
            rowIndex = 0;
            timerReceived.Enabled = true;
            sendTime = DateTime.Now;
            Thread.Sleep(600);
        }
    }
}
