/*
 * Builds a set-time command frame for a collector, either from the system clock or from the masked
 * text box, and stores it in strCollectorAddr as a hex string with no spaces before closing the
 * dialog. The frame is 68, then Form1.Addr with "00 00" inserted, then the fixed bytes 35 34 1F 00
 * and six two-digit time fields. After those come a sum check byte from Verify.GetVerifyFramesSum
 * and a closing 16. Cancel closes without assigning strCollectorAddr.
 */
using System;
using System.Windows.Forms;

namespace serialport
{
    public partial class SetCollectorTime : CCWin.Skin_Mac
    {
        /// <summary>
        /// Only button1_Click writes this, and only just before it closes the form.
        /// </summary>
        public string strCollectorAddr;
        public SetCollectorTime()
        {
            InitializeComponent();
        }

        private void SetTime_Load(object sender, EventArgs e)
        {

        }

        private void button1_Click(object sender, EventArgs e)
        {
            try
            {
                string str = textBox1.Text.ToString();
                // The mask's unit characters stay in the text, so a complete entry is 12 digits
                // plus six characters, which is 18.
                str = str.Replace(" ", "");
                if (checkBox2.Checked)
                {

                    // The fixed "yyyy-MM-dd HH:mm:ss" layout puts the year's last two digits at
                    // index 2, the month at 5, the day at 8, the hour at 11, the minute at 14 and
                    // the seconds at the end.
                    string strCollectorTime = DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss");
                    string year = strCollectorTime.Substring(2, 2).PadLeft(2, '0'); //两位数的年
                    string month = strCollectorTime.Substring(5, 2).PadLeft(2, '0'); //两位数的月
                    string day = strCollectorTime.Substring(8, 2).PadLeft(2, '0'); //两位数的日
                    string hour = strCollectorTime.Substring(11, 2).PadLeft(2, '0'); //两位数的小时
                    string minute = strCollectorTime.Substring(14, 2).PadLeft(2, '0'); //两位数的分钟
                    string second = strCollectorTime.Substring(strCollectorTime.Length - 2, 2);
                    strCollectorTime = year + month + day + hour + minute + second;

                    string station_addr = Form1.Addr;
                    // Spaces are stripped later, so only the order of hex digits matters here.
                    station_addr = station_addr.Insert(2, "00 00");

                    string buff = "68 " + station_addr + " 35 34 1F 00" + strCollectorTime;
                    buff = buff.Replace(" ", "");

                    byte[] longbyte = TypeConvert.HexStringToByte(buff);
                    //将字节数组 中每个元素值相加
                    byte verify = Verify.GetVerifyFramesSum(longbyte);
                    // The check byte covers every preceding byte, including the leading 68, and is
                    // appended after them.
                    byte[] longVerbyte = new byte[longbyte.Length + 1];
                    Array.Copy(longbyte, longVerbyte, longbyte.Length);
                    longVerbyte[longVerbyte.Length - 1] = verify;
                    buff = TypeConvert.ByteToHexString(longVerbyte) + "16";
                    strCollectorAddr = buff.Replace(" ", "");

                    //将strCollectorAddr 赋值为发送的指令
                    this.Close();
                }
                else
                {
                    // An untouched mask leaves only the unit characters once spaces are removed,
                    // and any missing digit makes the length differ from 18.
                    if (str == "年月日时分秒" || str.Length != 18)
                    {
                        MessageBox.Show("请完善输入框!");
                        return;
                    }
                    // Each split keeps the text before a unit character, and the last two
                    // characters of that text are the field; for example, "24年03月" split on 月
                    // gives "24年03" and then "03".
                    string year = str.Split('年')[0];
                    year = year.Substring(year.Length - 2, 2);
                    string month = str.Split('月')[0];
                    month = month.Substring(month.Length - 2, 2);
                    string day = str.Split('日')[0];
                    day = day.Substring(day.Length - 2, 2);
                    string hour = str.Split('时')[0];
                    hour = hour.Substring(hour.Length - 2, 2);
                    string minute = str.Split('分')[0];
                    minute = minute.Substring(minute.Length - 2, 2);
                    string second = str.Split('秒')[0];
                    second = second.Substring(second.Length - 2, 2);
                    str = year + month + day + hour + minute + second;

                    //收集器地址
                    string station_addr = Form1.Addr;
                    station_addr = station_addr.Insert(2, "00 00");
                    string buff = "68 " + station_addr + " 35 34 1F 00" + str;
                    buff = buff.Replace(" ", "");

                    byte[] longbyte = TypeConvert.HexStringToByte(buff);
                    //将字节数组 中每个元素值相加
                    byte verify = Verify.GetVerifyFramesSum(longbyte);
                    byte[] longVerbyte = new byte[longbyte.Length + 1];
                    Array.Copy(longbyte, longVerbyte, longbyte.Length);
                    longVerbyte[longVerbyte.Length - 1] = verify;
                    buff = TypeConvert.ByteToHexString(longVerbyte) + "16";
                    strCollectorAddr = buff.Replace(" ", "");

                    //将strCollectorAddr 赋值为发送的指令
                    this.Close();
                }
            }
            catch (Exception err)
            {
                // Any failure, such as a bad hex conversion, lands here, and this path leaves the
                // dialog open.
                MessageBox.Show("端口打开失败！" + err.Message, "提示");
            }
        }

        private void button2_Click(object sender, EventArgs e)
        {
            this.Close();
        }
    }
}
