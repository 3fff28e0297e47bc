/*
 * A WinForms form that drives a meter over a serial port. On load it fills the port list, and
 * incoming bytes are echoed into txtReceived as hex pairs or as decoded text. The command builders
 * encode address and reading fields as hex text, append one check byte from
 * Verify.GetVerifyFramesSum and a trailing 16, prefix the txt_code text, write the frame and start
 * waiting for a reply. While waiting, rowIndex is 0 and timerReceived re-arms itself on each tick
 * until 20 seconds have passed since sendTime, when rowIndex drops to -1. PackageData cuts a byte
 * buffer into 512-byte blocks and wraps one block with its length, offset and a CRC16 Kermit
 * checksum.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Linq;
using System.Text;
using System.Threading;
using System.Windows.Forms;
using System.IO.Ports;
using System.Net.Sockets;
using CCWin;
using System.Text.RegularExpressions;
using serialport.Util;
using System.Data.OleDb;
using IoTMeter.Util.ObteTec;

namespace serialport
{
    public partial class Form1 : Form
    {
        List<MeterEntity> meterList = new List<MeterEntity>();

        #region 变量属性
        /// <summary>
        /// 波特率，有300、600、1200、2400、4800、9600、19200、38400、43000、56000、57600、115200和128600可选
        /// </summary>
        public int baudRate = 2400;

        /// <summary>
        /// 数据位，有5、6、7和8可选
        /// </summary>
        public int dataBits = 8;

        /// <summary>
        /// 停止位：One（1位）， Two（2位）， OnePointFive（1.5位）
        /// </summary>
        public string stopBits = "1";

        /// <summary>
        /// 校验位：None（ ）， Odd（奇校验）， Even（偶校验）， Mark（标记校验）， Space（空格校验）
        /// </summary>
        public string parity = "Even";

        /// <summary>
        /// 工作模式
        /// </summary>
        public WorkMode workMode = WorkMode.Normal;

        /// <summary>
        /// 界面上输入的参数
        /// </summary>
        PramsValue PramsData = new PramsValue();
        public static string Addr = "";
        public static string Code = "";

        public DataTable dtTemp; //放设备信息
        public byte[] byteData = new byte[51200];//固件内容，50k空间足够了
        private int sendA = 0;
        private int dataStrat = 0;//已发送数据数
        public bool isInUpgradeMode = false;
        public bool isSetMeterAddr = false;
        public bool restartComMark = false;
        /// <summary>
        /// Start of the current reply wait; timerReceived_Tick measures the 20-second timeout from
        /// this value, so every send that arms the timer must also reset it.
        /// </summary>
        public DateTime sendTime = DateTime.Now;
        #endregion

        private IContainer components;
        public SerialPort comport;
        private OpenFileDialog openFileDialog1;
        private Label label9;
        private Label label10;
        private GroupBox groupBox4;
        public System.Windows.Forms.Timer timerReceived;
        private TextBox CollectCode;
        private Label label15;
        private TextBox CollectAddr;
        private Label label14;
        private Label label1;
        private GroupBox gbPortSettings;
        private TextBox txt_num;
        private TextBox txt_oldAdress;
        private Label label19;
        private Label label18;
        private Label label20;
        private TextBox txt_code;
        private Label label16;
        private MaskedTextBox txtTime;
        private CCWin.SkinControl.SkinButton button38;
        public CCWin.SkinControl.SkinTextBox txtSend;
        public CCWin.SkinControl.RtfRichTextBox txtReceived;
        private Label label4;
        private ComboBox spotLen;
        private Label label21;
        private CheckBox checkBox1;
        private TextBox textBox1;
        private Label label22;
        private ComboBox comboBox1;
        private Label label23;
        private GroupBox groupBox3;
        private CheckBox IsStart;
        private CheckBox checkBox5;
        private CheckBox checkBox4;
        private Label label24;
        private CheckBox checkBox3;
        private Button button1;
        private Label label25;
        private Label label26;
        private Label label27;
        private RadioButton radioButton5;
        private RadioButton radioButton3;
        private DataGridView dgv_MetersInfo;
        private Button skinButton55;
        private Button sbtnShowExcel;
        private Label MeterErrorCode;
        private CheckBox skinCheckBox1;
        private DataGridViewTextBoxColumn MeterAddr;
        private DataGridViewTextBoxColumn IMEI;
        private DataGridViewTextBoxColumn CIMI;
        private DataGridViewTextBoxColumn ICCID;
        private DataGridViewTextBoxColumn CSQ;
        private DataGridViewButtonColumn Column1;
        private ComboBox comboBox2;
        private Label label28;
        private CCWin.SkinControl.SkinButton skinButton29;
        private CCWin.SkinControl.SkinButton skinButton30;
        private CCWin.SkinControl.SkinButton skinButton31;
        private CCWin.SkinControl.SkinButton skinButton32;
        private CCWin.SkinControl.SkinButton skinButton33;
        private CCWin.SkinControl.SkinButton skinButton34;
        private CCWin.SkinControl.SkinButton skinButton35;
        private CCWin.SkinControl.SkinButton skinButton36;
        private CCWin.SkinControl.SkinButton skinButton37;
        private CCWin.SkinControl.SkinButton skinButton38;
        private CCWin.SkinControl.SkinButton skinButton39;
        private CCWin.SkinControl.SkinButton skinButton40;
        private CCWin.SkinControl.SkinButton skinButton41;
        private CCWin.SkinControl.SkinButton skinButton23;
        private CCWin.SkinControl.SkinButton skinButton24;
        private CCWin.SkinControl.SkinButton skinButton25;
        private CCWin.SkinControl.SkinButton skinButton26;
        private CCWin.SkinControl.SkinButton skinButton27;
        private CCWin.SkinControl.SkinButton skinButton28;
        private ToolStrip toolStrip1;
        private ToolStripButton tsbtnSetting;
        private ToolStripButton tsbtnAbout;
        private ToolStripButton tsbtnExit;
        private GroupBox groupBox6;
        private GroupBox groupBox5;
        private Button btnRefreseCom;
        private Button btnOpenCom;
        private CheckBox chkShowInList;
        private GroupBox grbMeterInfoList;
        private GroupBox groupBox1;
        private Label label2;
        private TextBox Base2text;
        private Label label3;
        private Label label12;
        private TextBox PortInput;
        private MaskedTextBox IPInput;
        private Label label5;
        private ComboBox cmb_text;
        private Button button2;
        private Button button3;
        private Button button5;
        private Button btnSetTime;
        private Button button7;
        private Button button10;
        private Button button9;
        private Button button8;
        private Button button12;
        private Button button13;
        private Button button14;
        private Button button15;
        private Button button16;
        private Button button17;
        private Button button18;
        private Button button19;
        private Button button20;
        private Button btnSend;
        private CheckBox chkSendHex;
        private CheckBox chkRecvHex;
        private Button button21;
        private CheckBox cboTime;
        private ComboBox cmbPortName;
        private Button button4;
        private CheckBox checkBox2;
        private Button button6;
        private Button btnReadICCard;
        private Button btnDuZhuanRead;
        private Button btnDuZhuanSet;
        private TextBox txtDuZhuan;
        private Label label6;
        private Button btnCloseValveReason;
        private Button btnFastInput;
        private Button btnReadBack;
        private Button btnReadHistory;
        private Button btnClearHistory;
        private Panel pnlReadHistory;
        private Label label7;
        private DateTimePicker dtpReadHistory;
        private Button btnReadHistoryCancel;
        private Button btnReadHistoryOK;
        private ComboBox comboBox3;
        private GroupBox groupBox2;
        private Label label8;
        private FolderBrowserDialog folderBrowserDialog1;
        private Label label11;
        private TextBox textBox2;
        private Button SelectFile;
        private Button btnStartUpgrade;
        private ProgressBar progressBar1;
        private Label label13;
        private Button button11;
        private System.Windows.Forms.Timer timerRestartCom;
        private CheckBox chkMeterAddrAutoAdd;
        private Label label17;
        private Button button22;
        private TextBox textBox3;
        private Button button23;

        public Form1()
        {
            InitializeComponent();
            // Turning off column generation keeps the grid to the columns declared for it, and a
            // null DataSource starts it unbound.
            dgv_MetersInfo.AutoGenerateColumns = false;
            dgv_MetersInfo.DataSource = null;
        }

        /// <summary>
        /// 串口接收事件
        /// </summary>
        private void serialPort1_DataReceived(object sender, SerialDataReceivedEventArgs e)
        {
            // Handles SerialPort data arrival, which runs off the UI thread, so the bytes are read
            // here and then marshalled with Invoke before any control is touched.
            byte[] comData = PublicClass.GetSerialPortRecvData(comport);
            // Inside this delegate the code is already on the UI thread, so the nested
            // txtReceived.Invoke calls run the update synchronously.
            this.Invoke(new EventHandler(delegate
            {
                string str = string.Empty;
                DeleUpdateTextBox d = new DeleUpdateTextBox(UpdateTextBox);
                if (chkRecvHex.Checked)
                {
                    for (int i = 0; i < comData.Length; i++)
                    {
                        byte oneByte = comData[i];
                        // Each byte becomes two uppercase hex digits plus a space, so bytes 0x68
                        // and 0x0A give "68 0A ".
                        str += oneByte.ToString("X2") + " ";
                    }
                    // In hex mode an empty read posts nothing, while text mode below posts even an
                    // empty string.
                    if (str != "")
                    {
                        txtReceived.Invoke(d, new object[] { str });
                    }
                }
                else
                {
                    // Text mode decodes with the system default code page, so the same bytes can
                    // display differently on machines with other locale settings.
                    str = Encoding.Default.GetString(comData);
                    txtReceived.Invoke(d, new object[] { str });
                }
            }));
        }

        /// <summary>
        /// 装载时添加所有的端口到到端口号列表框
        /// </summary>
        private void Form1_Load(object sender, EventArgs e)
        {
            // With no ports found, cmbPortName stays empty with no selection, and later sends have
            // no port to use.
            if (SerialPort.GetPortNames().Length == 0)
            {
                MessageBox.Show("本地没有检测到COM口，请检查COM口！", "提示");
            }
            else
            { //添加所有可用端口到列表框
                foreach (string serialPortName in SerialPort.GetPortNames())
                {
                    cmbPortName.Items.Add(serialPortName);
                }
                //默认选择第一项（0），你可以改为任意一项，它对应着 this.cboxSerialPort.Items 集合的索引
                cmbPortName.SelectedIndex = 0;
            }
            // spotLen index 0 selects the two-digit decimal branch in SetMeterAddr unless its
            // first item is "3".
            spotLen.SelectedIndex = 0;

            // "12" selects the 12-digit address handling that sendCommand and SetMeterAddr apply
            // to the address boxes.
            comboBox1.Text = "12";
            comboBox2.Text = "0.01";
            timerRestartCom.Start();
        }

        private void btnOpen_Click(object sender, EventArgs e)
        {
        }

        private void btnexit_Click(object sender, EventArgs e)
        {
        }

        /// <summary>
        /// 发送输入框中的数据
        /// </summary>
        private void btnSend_Click(object sender, EventArgs e)
        {
            string tempCmd = txtSend.Text;
            // All whitespace is removed in both modes, so text mode also loses its spaces and line
            // breaks before sending.
            tempCmd = tempCmd.Replace("\n", "")
                 .Replace(" ", "")
                 .Replace("\t", "")
                 .Replace("\r", "");
            byte[] byteTmp;
            if (chkSendHex.Checked)
            {
                // The hex string must have an even number of valid hex digits; the log records the
                // stripped text, not the bytes written.
                byteTmp = TypeConvert.HexStringToByte(tempCmd.Replace(" ", ""));
                // Unlike the framed commands, this send does not check btnOpenCom, so the port
                // must already be open or SerialPort.Write throws InvalidOperationException.
                comport.Write(byteTmp, 0, byteTmp.Length);
                Log.Write(txtReceived, tempCmd, "发送");
            }
            else
            {
                byteTmp = System.Text.Encoding.Default.GetBytes(tempCmd);
                comport.Write(byteTmp, 0, byteTmp.Length);
                Log.Write(txtReceived, tempCmd, "发送");
            }
        }
        /// <summary>
        /// Reply-wait marker: -1 means nothing is pending, and the senders set 0 when a command
        /// goes out; timerReceived keeps running only while this is 0 or more.
        /// </summary>
        private int rowIndex = -1;
        /// <summary>
        /// Only stops the timer when no reply is pending; with rowIndex at 0 or above it does
        /// nothing.
        /// </summary>
        private void sendData()
        {
            if (rowIndex < 0)
            {
                timerReceived.Enabled = false;
                return;
            }
        }

        /// <summary>
        /// 定时检查命令是否超时，超时后停止等待
        /// </summary>
        private void timerReceived_Tick(object sender, EventArgs e)
        {
            try
            {
                // Disabling first means a slow tick cannot overlap the next one; the finally block
                // decides whether to re-arm.
                timerReceived.Enabled = false;
                // Example: with sendTime at 10:00:00, ticks keep re-arming until 10:00:20, then
                // the timeout is logged and rowIndex goes to -1.
                if ((DateTime.Now - sendTime).TotalSeconds >= 20)
                {
                    Log.Write(txtReceived, "命令超时...", "接收");
                    rowIndex = -1;//放弃读取数据
                }
            }
            finally
            {
                // Re-arms only while a reply is still awaited, so after a timeout the timer stays
                // off until the next send enables it.
                if (rowIndex >= 0)
                {
                    timerReceived.Enabled = true;
                }
            }
        }

        /// <summary>
        /// 时间转换
        /// </summary>
        private string ConvertDateTime(string str)
        {
            // This fixed 12-character marker value maps to the "not open" text before any length
            // check.
            if (str == "FFEEDDFFEEDD")
            {
                return "未打开";
            }
            else if (str.Length != 12)
            {
                // Any other length is returned unchanged rather than formatted.
                return str;
            }
            else
            {
                // Splits six two-digit fields with year, month, day, hour, minute and second
                // labels, e.g. "123456789012" gives "12年34月56日78时90分12秒".
                return str.Substring(0, 2) + "年" + str.Substring(2, 2)
                    + "月" + str.Substring(4, 2) + "日"
                    + str.Substring(6, 2) + "时" + str.Substring(8, 2)
                    + "分" + str.Substring(10, 2) + "秒";
            }
        }

        private string ConvertTime(string str)
        {
            // Same pattern as ConvertDateTime with a 6-character marker; other non-6-length input
            // is returned as is.
            if (str == "FFEEDD")
            {
                return "窗口未打开";
            }
            else if (str.Length != 6)
            {
                return str;
            }
            else
            {
                // Example: "123456" becomes "12时34分56秒".
                return str.Substring(0, 2)
                 + "时" + str.Substring(2, 2)
                    + "分" + str.Substring(4, 2) + "秒";
            }
        }

        private string ConvertAscill(string str)
        {
            string tmp = str;
            string strAdd = "";
            // Reads the input as hex pairs, so an odd-length string makes the last Substring throw
            // ArgumentOutOfRangeException.
            for (int i = 0; i < tmp.Length; i += 2)
            {
                // BitConverter yields four bytes in machine order; on little-endian hardware the
                // parsed byte comes first, and only that first character is kept.
                byte[] bytes = BitConverter.GetBytes(Convert.ToInt32(tmp.Substring(i, 2), 16));
                string shuju = Encoding.ASCII.GetString(bytes).ToString();
                // Example: "4142" becomes "A" then "B", giving "AB"; values above 0x7F decode to
                // '?' under ASCII.
                strAdd += shuju.Substring(0, 1);
            }
            return strAdd;
        }
        private string ConvertHour(string str)
        {
            // Treats the input as whole minutes: "135" gives 2 hours and 15 minutes, "2时15分";
            // non-numeric text throws FormatException.
            return (Convert.ToInt32(str) / 60).ToString() + "时" + (Convert.ToInt32(str) % 60).ToString() + "分";
        }
        private void sendCommand(string State)
        {
            // Only "1" selects 55; every other value, including null, sends AA.
            if (State == "1")
            {
                State = "55";
            }
            else
            {
                State = "AA";
            }
            // The button caption is the only open-port check used here, so it must stay in step
            // with the port's real state.
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }
            else
            {
                // Pads the address to 16 hex digits (8 bytes). In 12 mode, "12345" becomes
                // "100000012345" and then "1000000000012345". A 13-digit address gets three zeros
                // and other lengths get two, so only 14-digit input reaches 16 in the last branch.
                string Addre = CollectAddr.Text.ToString();
                //补充10个0
                if (comboBox1.Text == "12")
                {
                    if (Addre.Length < 12)
                    {
                        Addre = "10" + Addre.PadLeft(10, '0');
                    }
                    Addre = Addre.Insert(2, "0000");
                }
                else if (comboBox1.Text == "13")
                {
                    Addre = Addre.Insert(2, "000");
                }
                else
                {
                    Addre = Addre.Insert(2, "00");
                }
                // The frame text is the 68 start, the address, fixed control bytes and the state
                // byte; spaces are stripped before hex conversion.
                string Order0 = "68 " + Addre + " 04 04 A0 17 00 " + State;
                Order0 = Order0.Replace(" ", "");
                // This local byteData hides the firmware buffer field of the same name, so the
                // field is not touched here.
                byte[] byteData = TypeConvert.HexStringToByte(Order0);
                // The check byte covers only the frame from 68 through the state byte and is
                // appended as the last byte before 16.
                byte retByte = Verify.GetVerifyFramesSum(byteData);
                byte[] newByte = new byte[byteData.Length + 1];
                Array.Copy(byteData, newByte, byteData.Length);
                newByte[newByte.Length - 1] = retByte;

                // Spaces are removed after hex conversion so the prefix and frame form one
                // continuous hex string.
                Order0 = TypeConvert.ByteToHexString(newByte) + "16";
                Order0 = Order0.Replace(" ", "");
                // The txt_code text is prepended as hex after the check byte is computed, so it
                // lies outside the checksummed frame.
                Order0 = txt_code.Text.ToString() + Order0;
                byte[] sendStr = TypeConvert.HexStringToByte(Order0);
                comport.Write(sendStr, 0, sendStr.Length);
                txtSend.Text = "发送  NB开阀！";
                Log.Write(txtReceived, txtSend.Text, "发送");
                // Inserts a space after every two characters for the log only; the bytes already
                // written are unaffected.
                string SSMM = Regex.Replace(Order0, ".{2}", "$0 ");
                Log.Write(txtReceived, SSMM, "发送");
                // Marks a reply as pending and starts the timeout. sendTime is set right after,
                // and because ticks run on this same UI thread, no tick can see the old value
                // first.
                rowIndex = 0;
                timerReceived.Enabled = true;
                sendTime = DateTime.Now;
                // Blocks the UI thread for 600 ms after each send, so no other UI work or serial
                // output from this form happens in that window.
                Thread.Sleep(600);
            }
        }

        //表地址修改
        private void SetMeterAddr()
        {
            // Needs an open port and a reading in txt_num before anything is built.
            if (btnOpenCom.Text == "打开端口")
            {
                MessageBox.Show("请先打开串口！", "提示");
                return;
            }
            if (txt_num.Text == "")
            {
                MessageBox.Show("请输入表底数！");
                this.txt_num.Focus();
                return;
            }
            // Both the old and the new address go through the same 16-digit padding as
            // sendCommand, so each is 8 bytes in 12 mode.
            string oldAddr = txt_oldAdress.Text.ToString();//原表地址
            //地址处理
            if (comboBox1.Text == "12")
            {
                if (oldAddr.Length < 12)
                {
                    oldAddr = "10" + oldAddr.PadLeft(10, '0');
                }
                oldAddr = oldAddr.Insert(2, "0000");
            }
            else if (comboBox1.Text == "13")
            {
                oldAddr = oldAddr.Insert(2, "000");
            }
            else
            {
                oldAddr = oldAddr.Insert(2, "00");
            }

            string newAddr = CollectAddr.Text.ToString();//新表地址
            //地址处理
            if (comboBox1.Text == "12")
            {
                if (newAddr.Length < 12)
                {
                    newAddr = "10" + newAddr.PadLeft(10, '0');
                }
                newAddr = newAddr.Insert(2, "0000");
            }
            else if (comboBox1.Text == "13")
            {
                newAddr = newAddr.Insert(2, "000");
            }
            else
            {
                newAddr = newAddr.Insert(2, "00");
            }

            Int32 shuju = Convert.ToInt32(Math.Floor(Convert.ToDouble(txt_num.Text.ToString())));
            string str4 = "";
            string str6 = "00000000000000000000";
            // In both branches the reading plus zero filler is 30 hex digits (10+20 or 8+22), so
            // the frame keeps one size.
            if (spotLen.Text == "3")
            {
                string str7 = "0000";
                if (txt_num.Text.ToString().Contains("."))
                {
                    str7 = txt_num.Text.ToString().Split('.')[1];
                    str7 = str7.PadRight(4, '0');
                    str7 = str7.Substring(0, 4);
                }
                // Example with "3": "123.45" gives integer 123 and fraction "4500", joined as
                // "1234500" and padded to "0001234500"; extra fraction digits are cut off.
                str4 = Convert.ToString(shuju).Replace(".", "") + str7;
                str4 = str4.PadLeft(10, '0');
                str6 = "00000000000000000000";
            }
            else
            {
                string str7 = "00";
                if (txt_num.Text.ToString().Contains("."))
                {
                    str7 = txt_num.Text.ToString().Split('.')[1];
                    str7 = str7.PadRight(2, '0');
                    str7 = str7.Substring(0, 2);
                }
                str4 = Convert.ToString(shuju).Replace(".", "") + str7;
                // Example otherwise: "123.456" gives "12345" and then "00012345"; PadLeft never
                // shortens, so a longer integer part lengthens the frame.
                str4 = str4.PadLeft(8, '0');
                str6 = "0000000000000000000000";
            }

            string Order0 = "";
            // Old address, fixed command bytes, new address, reading and filler; with 16-digit
            // addresses this is 74 hex digits before the check byte.
            Order0 = "68" + oldAddr + "531A0B7400" + newAddr + str4 + str6;
            byte[] byteData = TypeConvert.HexStringToByte(Order0);
            byte retByte = Verify.GetVerifyFramesSum(byteData);
            byte[] newByte = new byte[byteData.Length + 1];
            Array.Copy(byteData, newByte, byteData.Length);
            newByte[newByte.Length - 1] = retByte;

            Order0 = TypeConvert.ByteToHexString(newByte) + "16";
            Order0 = Order0.Replace(" ", "");
            // As in sendCommand, the txt_code prefix is added after the check byte and 16
            // terminator.
            Order0 = txt_code.Text.ToString() + Order0;
            byte[] sendStr = TypeConvert.HexStringToByte(Order0);
            comport.Write(sendStr, 0, sendStr.Length);
            txtSend.Text = "发送  表地址和表底数设置帧成功！";
            Log.Write(txtReceived, txtSend.Text, "发送");
            string SSMM = Regex.Replace(Order0, ".{2}", "$0 ");
            Log.Write(txtReceived, SSMM, "发送");

            // Arms the same 20-second reply wait as sendCommand, then blocks for 600 ms.
            rowIndex = 0;
            timerReceived.Enabled = true;
            sendTime = DateTime.Now;
            Thread.Sleep(600);
        }

        /// <summary>
        /// 根据数据包所在位置组包
        /// </summary>
        /// <param name="partIndex">升级包从1开始</param>
        /// <returns>合成包</returns>
        public string PackageData(int partIndex, byte[] BDdata)
        {
            // The block size is fixed at "512", so the empty check below never fires and TryParse
            // replaces the 256 default.
            string PackLength = "512";

            if (String.IsNullOrEmpty(PackLength))
            {
                Log.Write(txtReceived, "远程升级参数不完整", "发送");
            }

            //数据包大小
            int packLen = 256;
            int len = 0;
            int.TryParse(PackLength, out packLen);

            int count = 0;
            byte[] fileData = BDdata;

            // Block count rounds up: a 1300-byte buffer gives 2 full blocks plus a remainder, so
            // count is 3.
            count = fileData.Length / packLen;
            if (fileData.Length % packLen != 0)
            {
                count++;
            }

            // partIndex is 1-based; past the last block an empty string is returned, while 0 or
            // less gives a negative offset and Array.Copy throws.
            if (partIndex > count)
            {
                return string.Empty;
            }

            // The last block holds the remainder, or a full block when the size divides evenly; in
            // the 1300-byte example part 3 is 276 bytes.
            if (partIndex == count)
            {
                len = fileData.Length % packLen;
                if (len == 0)
                {
                    len = packLen;
                }
            }
            else
            {
                len = packLen;
            }
            //读出部分升级包数据
            byte[] data = new byte[len];
            // Block n starts at (n-1)*512, so part 3 copies from offset 1024.
            Array.Copy(fileData, (partIndex - 1) * packLen, data, 0, len);


            // Builds 68, the data length plus 12 as four lowercase hex digits (512 gives "020c"),
            // a fixed header and the byte offset as eight hex digits (1024 gives "00000400").
            string package = "68";
            package += (len + 12).ToString("x").PadLeft(4, '0');
            package += "681602AAAAAAAAAAAA";
            package += ((partIndex - 1) * packLen).ToString("x").PadLeft(8, '0');

            //增加升级包数据
            package += serialport.Util.StrHelper.ByteToString(data);

            // CRC16 CcittKermit covers the whole hex package from the leading 68 through the data,
            // and its hex passes through StrHelper.ReverseEveryTwo2 before the closing 16 is
            // appended.
            string tmpPackage = serialport.Util.StrHelper.ByteToString(new Crc16(Crc16Mode.CcittKermit).ComputeChecksumBytes(serialport.Util.StrHelper.StringToByte(package)));
            package += serialport.Util.StrHelper.ReverseEveryTwo2(tmpPackage) + "16";
            return package;
        }
    }
}
