/*
 * Decodes replies from a meter or its communication module, received as hex text, and writes
 * readable descriptions of them to the receive log. UpdateTextBox tests the frame against a long
 * chain of checks on length, start byte, marker bytes at fixed offsets and end byte. A matching
 * branch reads fields at fixed hex offsets, logs them, usually disables timerReceived to end the
 * wait for a reply, and returns. Some branches also drive follow-up work. The commissioning steps
 * send valve commands and start address setting, each upgrade acknowledgement sends the next
 * firmware package, and one acknowledgement sends an IP and port frame and re-arms the timer. Form
 * state shared with the rest of the class includes dataStrat, byteData, meterList, dtTemp,
 * isSetMeterAddr, baudRate and restartComMark.
 */
using CCWin;
using CCWin.SkinControl;
using CCWin.SkinClass;
using System;
using System.Data;
using System.Drawing;
using System.IO;
using System.IO.Ports;
using System.Resources;
using System.Text;
using System.Text.RegularExpressions;
using System.Threading;
using System.Windows.Forms;

namespace serialport
{
	public partial class Form1 : Form
	{
		/// <summary>
		/// Decodes one received reply, given as hex text, and writes a readable line to the receive
		/// log. The tests run in order and the first match usually returns, so a new frame type
		/// must go before any broader test that would also match it. Any exception, such as a
		/// Substring past the end of a short frame, is caught and discarded below, so an unparsable
		/// reply just leaves the log without a decoded line.
		/// </summary>
		private void UpdateTextBox(string strData)
		{
			// Effects from before a throw stay in place. Log lines already written, controls
			// already changed and frames already sent are not undone when a later Substring or
			// Convert call fails inside the same branch.
			try
			{
				// All later offsets count hex characters with the spaces removed: two characters
				// per byte. Offset 18 is byte 9, and a length of 46 means 23 bytes.
				string text = strData.Replace(" ", "");
				// The raw text, still with its spaces, is logged before any test runs. Every reply
				// therefore appears in the log, even one that no branch decodes or one whose
				// decoding throws.
				Log.Write(this.txtReceived, strData, "接收");
				// The error field is cleared for every reply. Branches that find faults then
				// append tags to it, so it only ever shows the faults of the latest reply and
				// never carries tags over from an earlier one.
				this.MeterErrorCode.Text = "";
				// When IsStart is on, the commissioning check below runs before every other frame
				// test. A 46-character frame from 68 to 16 always returns inside that block, so in
				// this mode it never reaches the 46-character data branches further down.
				if (this.IsStart.Checked)
				{
					// With focus on CollectAddr and its text selected, the next typed or scanned
					// address replaces the old one without the operator clearing the box first.
					this.CollectAddr.Focus();
					this.CollectAddr.SelectAll();
					string firstValveState;
					string secondValveState;
					// radioButton3 swaps the order of the two valve commands sent in the second
					// and third steps. When it is checked, "2" goes first and "1" second;
					// otherwise "1" goes first. sendCommand receives the codes exactly as given
					// here.
					if (this.radioButton3.Checked)
					{
						firstValveState = "2";
						secondValveState = "1";
					}
					else
					{
						firstValveState = "1";
						secondValveState = "2";
					}
					// A 23-byte reply is the one used by the commissioning sequence. Its three
					// steps are tracked by checkBox3, checkBox4 and checkBox5.
					if (text.Substring(0, 2) == "68" && text.Substring(text.Length - 2, 2) == "16" && text.Length == 46)
					{
						// AnalysisMeterData takes the hex text together with the point length from
						// spotLen and the mode from comboBox1. It returns a text that is logged
						// and, through out parameters, the meter address, the reading and an error
						// text. The reading and the error text decide which step below runs.
						string spotLen = this.spotLen.Text.ToString();
						string meterMode = this.comboBox1.Text.ToString();
						Analysis analysis = new Analysis();
						string meterAddr;
						string readValue;
						string errorText;
						string data = analysis.AnalysisMeterData(text, spotLen, meterMode, out meterAddr, out readValue, out errorText);
						// The decoded text is logged as a second line, under the raw hex line
						// written at the start.
						Log.Write(this.txtReceived, data, "接收");
						// The first step passes only when the reading is nonzero and there is no
						// error. Once checkBox3 is set, later replies go to the inner steps
						// instead.
						if (!(readValue != "0") || !(errorText == "") || this.checkBox3.Checked)
						{
							// Step two runs on the first 23-byte reply after step one has passed.
							// Unlike step three, it does not look at errorText or at the reading.
							// It ticks checkBox4 and sends the first valve command after the
							// pause.
							if (this.checkBox3.Checked && !this.checkBox4.Checked)
							{
								this.checkBox4.Checked = true;
								this.checkBox4.BackColor = Color.Green;
								// The 1 s pause blocks the UI thread before the next command is
								// sent to the meter.
								Thread.Sleep(1000);
								this.sendCommand(firstValveState);
							}
							else if (errorText == "" && this.checkBox3.Checked && this.checkBox4.Checked && !this.checkBox5.Checked)
							{
								this.checkBox5.Checked = true;
								this.checkBox5.BackColor = Color.Green;
								Thread.Sleep(1000);
								this.sendCommand(secondValveState);
							}
							else if (this.checkBox3.Checked && this.checkBox4.Checked && this.checkBox5.Checked)
							{
								this.label25.Text = "通过";
								this.label26.Text = "";
								this.label25.ForeColor = Color.Green;
								this.button1_Click_1(null, new EventArgs());
								this.CollectAddr.Focus();
								this.CollectAddr.SelectAll();
							}
							else
							{
								// The failure branch is reached in two ways: step one sees a zero
								// reading or an error text while checkBox3 is still clear, or step
								// three sees an error text. Both paths turn every box red and set
								// the result label.
								this.CollectAddr.Focus();
								this.CollectAddr.SelectAll();
								this.checkBox3.BackColor = Color.Red;
								this.checkBox4.BackColor = Color.Red;
								this.checkBox5.BackColor = Color.Red;
								this.label25.Text = "失败";
								this.label25.ForeColor = Color.Red;
								// An empty error text can only reach this branch through a zero
								// reading in step one, so that message is written first. When
								// errorText is set, it is appended to whatever label26 already
								// holds.
								if (errorText == "")
								{
									this.label26.Text = "数据异常，读数为0";
								}
								this.label26.Text = this.label26.Text + errorText;
								this.label26.ForeColor = Color.Red;
								// The message box is modal, so the UI thread waits here until the
								// operator closes it. The decoded text is then logged once more.
								MessageBox.Show("检测出现异常，请查看文本框日志状态信息！", "提示");
								Log.Write(this.txtReceived, data, "接收");
							}
							// Every outcome of the 23-byte commissioning frame returns, so this
							// frame is never passed on to the later branches while IsStart is
							// checked.
							return;
						}
						// When step one passes, checkBox3 is ticked and, after a one-second pause
						// on the UI thread, SetMeterAddr is called. Because checkBox3 is now set,
						// the next 23-byte reply goes into the step two branch above.
						this.checkBox3.Checked = true;
						this.checkBox3.BackColor = Color.Green;
						Thread.Sleep(1000);
						this.SetMeterAddr();
						return;
					}
				}
				// A 16-byte upgrade acknowledgement has 9601 or 9602 at character 8 (byte 4), and
				// both codes are handled the same way. PackageData builds package number dataStrat
				// from byteData and returns an empty string once no package is left. After a
				// package is sent this branch does not return, so the same text goes on to the
				// tests below.
				if (text.Length == 32 && text.Substring(0, 2) == "68" && (text.Substring(8, 4) == "9601" || text.Substring(8, 4) == "9602") && text.Substring(text.Length - 2, 2) == "16")
				{
					// The package index is logged before the package is built, so the log shows
					// which index the acknowledgement led to.
					Log.Write(this.txtReceived, "升级中" + this.dataStrat.ToString(), "发送");
					string package = this.PackageData(this.dataStrat, this.byteData);
					// An empty package means the whole image has been sent. The verify frame goes
					// out, the bar is set to its maximum, and the reply timer is stopped.
					// dataStrat is not advanced on this path.
					if (package == "")
					{
						Log.Write(this.txtReceived, "升级数据发送完成。" + this.dataStrat.ToString(), "发送");
						this.sendStrNoCheck("12AAB212C0AD545454545454740DC0", "发送升级校验帧。");
						Log.Write(this.txtReceived, "发送升级校验帧。", "发送");
						// The package count is rounded up. For example, 1300 bytes gives 1300 /
						// 512 = 2 full packages, and the remainder of 276 adds a third.
						int packageCount = this.byteData.Length / 512;
						if (this.byteData.Length % 512 != 0)
						{
							packageCount++;
						}
						// The package count plus 2 is the bar's maximum (see button22_Click_1),
						// so the bar shows full once the verify frame is sent.
						this.StartProgressBar(this.progressBar1, packageCount + 2);
						this.timerReceived.Enabled = false;
						return;
					}
					// During the transfer the bar value is the index of the package about to be
					// sent. As dataStrat climbs toward the package count, the bar fills, and the
					// completion path above then jumps it to its maximum.
					this.StartProgressBar(this.progressBar1, this.dataStrat);
					// PackageData returns hex text, which is turned into bytes so that each byte
					// can be shifted before sending.
					byte[] packageBytes = TypeConvert.HexStringToByte(package);
					for (int i = 0; i < packageBytes.Length; i++)
					{
						// Each payload byte is shifted by 170 (0xAA) before sending. The byte cast
						// wraps modulo 256, so 0x60 becomes 0x10A, which is kept as 0x0A.
						packageBytes[i] = (byte)(packageBytes[i] + 170);
					}
					// The shifted bytes are converted back to hex text because sendStrNoCheck
					// takes a hex string, and the second argument is its caption.
					this.sendStrNoCheck(TypeConvert.ByteToHexString(packageBytes), "发送升级配置");
					// Each 9601/9602 acknowledgement triggers the next package, so dataStrat
					// advances only after a package has actually been written.
					this.dataStrat += 1;
				}
				// The upgrade result frame is 16 bytes with 9603 at byte 4, and byte 12 (character
				// 24) holds the result: 00 means success and any other value means failure. This
				// branch only sets baudRate and restartComMark; it does not reopen the port
				// itself.
				if (text.Length == 32 && text.Substring(0, 2) == "68" && text.Substring(8, 4) == "9603" && text.Substring(text.Length - 2, 2) == "16")
				{
					if (text.Substring(24, 2) == "00")
					{
						this.sendStrNoCheck("12AAB212C0AA5454545454540CB7C0", "发送升级复位帧。");
						Log.Write(this.txtReceived, "发送升级复位帧。", "发送");
						// The message box blocks the UI thread, so baudRate and restartComMark are
						// set only after the operator closes it.
						MessageBox.Show("升级完成！");
						// After a successful upgrade the port is set back to 2400 baud, and
						// restartComMark asks for the port to be reopened at that rate.
						this.baudRate = 2400;
						this.restartComMark = true;
					}
					else
					{
						MessageBox.Show("升级失败！");
					}
					return;
				}
				// This 16-byte form ends in 00 rather than 16, so it is matched before the generic
				// end-marker checks below.
				if (text.Length == 32 && text.Substring(0, 2) == "68" && text.Substring(text.Length - 2, 2) == "00")
				{
					// GetSamplingDataMsg receives the whole 32-character text and returns the line
					// to log. Disabling timerReceived ends the wait for a reply, as nearly every
					// decoding branch below also does before returning.
					string samplingDataMsg = GetSamplingDataMsg(text);
					Log.Write(this.txtReceived, samplingDataMsg, "接收");
					this.timerReceived.Enabled = false;
					return;
				}
				// This exact seven-byte reply is matched as a whole and only logged, with no
				// return. The text goes on through the later tests, and the first test that reads
				// past its 14 characters throws, which ends the parse in the catch.
				if (text == "680308873AC916")
				{
					Log.Write(this.txtReceived, "无磁模块复位成功！", "接收");
				}
				// Nineteen-byte frames that start with 6897 or 6891 are excluded here. They are
				// left for the clock reply and the IP/port reply, which are handled further down
				// at the same length.
				if (text.Length == 38 && text.Substring(0, 2) == "68" && text.Substring(0, 4) != "6897" && text.Substring(0, 4) != "6891" && text.Substring(text.Length - 2, 2) == "16")
				{
					string samplingWF3002DataMsg = GetSamplingWF3002DataMsg(text);
					Log.Write(this.txtReceived, samplingWF3002DataMsg, "接收");
					this.timerReceived.Enabled = false;
					return;
				}
				// Any 24-byte frame that starts with 68 and ends with 16 is taken here, whatever
				// its content. No later branch sees such a frame.
				if (text.Length == 48 && text.Substring(0, 2) == "68" && text.Substring(text.Length - 2, 2) == "16")
				{
					string sCNM1908DataMsg = GetSCNM1908DataMsg(text);
					Log.Write(this.txtReceived, sCNM1908DataMsg, "接收");
					this.timerReceived.Enabled = false;
					return;
				}
				// Without an end byte the reply is taken to be incomplete, and nothing is decoded
				// yet.
				if (text.IndexOf("16") == -1)
				{
					return;
				}
				// The frame is cut from its first start marker to the last "16". A buffer holding
				// several replies is therefore treated as one span.
				int startIndex = text.IndexOf("68");
				int endIndex = text.LastIndexOf("16");
				// altStartIndex is the first "5F", the second start marker used by the 5F branches
				// below. IndexOf and LastIndexOf search characters, not byte pairs, so a match can
				// straddle two bytes, as the "1" and "6" in the bytes 21 6F do.
				int altStartIndex = text.IndexOf("5F");
				if (text.Substring(0, 2) == "68")
				{
					// Text that starts with 68 gives a startIndex of 0, so only the characters
					// after the last "16" are cut off. For example, "68AA16C0" becomes "68AA16".
					text = text.Substring(startIndex, endIndex - startIndex + 2);
				}
				else
				{
					// If the text starts with neither "68" nor "5F", IndexOf returns -1 and
					// Substring throws. The outer catch then ends the parse.
					text = text.Substring(altStartIndex, endIndex - altStartIndex + 2);
				}
				// From here on, character 18 (byte 9) usually holds marker bytes that identify the
				// reply type, and character 28 (byte 14) is where the data begins. This 21-byte
				// reply carries 36351F at byte 9 and a six-byte time at byte 13.
				if (text.Length == 42 && text.Substring(0, 2) == "68" && text.Substring(18, 6) == "36351F" && text.Substring(text.Length - 2, 2) == "16")
				{
					string meterAddr = "";
					// getAcceptMeteraddr receives the frame together with the texts of comboBox1
					// and comboBox3 and returns the address shown in the log. The same call
					// pattern recurs in many branches below.
					meterAddr = this.getAcceptMeteraddr(text, this.comboBox1.Text.ToString(), this.comboBox3.Text.ToString());
					// ConvertDateTime receives the six bytes that start at character 26 as 12 hex
					// characters and returns the text that is logged.
					string time = this.ConvertDateTime(text.Substring(26, 12));
					Log.Write(this.txtReceived, " 表地址：" + meterAddr + "；时间：" + time, "接收");
					this.timerReceived.Enabled = false;
					return;
				}
				// A 12-byte reply starting with 6892 holds six address bytes after the start and
				// command bytes, then a two-byte vendor code at byte 8. The 6899 branch below
				// reads the same layout. Longer 6899 frames reach a separate branch further down.
				if (text.Length == 24 && text.Substring(0, 4) == "6892" && text.Substring(text.Length - 2, 2) == "16")
				{
					string terminalAddr = text.Substring(4, 12).Replace(" ", "");
					string vendorCode = text.Substring(16, 4).Replace(" ", "");
					Log.Write(this.txtReceived, " 终端地址：" + terminalAddr + "；厂家代码：" + vendorCode, "接收");
					this.timerReceived.Enabled = false;
					return;
				}
				if (text.Length == 24 && text.Substring(0, 4) == "6899" && text.Substring(text.Length - 2, 2) == "16")
				{
					string terminalAddr = text.Substring(4, 12).Replace(" ", "");
					string vendorCode = text.Substring(16, 4).Replace(" ", "");
					Log.Write(this.txtReceived, " 终端地址：" + terminalAddr + "；厂家代码：" + vendorCode, "接收");
					this.timerReceived.Enabled = false;
					return;
				}
				// This 17-byte reply carries D0D1D2D3D4 at byte 9 and holds the sampling
				// coefficient. The coefficient byte is read from the end of the frame, so the test
				// on the frame length keeps that position fixed.
				if (text.Substring(0, 2) == "68" && text.Substring(text.Length - 2, 2) == "16" && text.Substring(18, 10) == "D0D1D2D3D4" && text.Length == 34)
				{
					string meterAddr = "";
					meterAddr = this.getAcceptMeteraddr(text, this.comboBox1.Text.ToString(), this.comboBox3.Text.ToString());
					string factor = "";
					// The factor byte sits just before the checksum and end byte, at the third
					// byte from the end.
					factor = text.Substring(text.Length - 6, 2);
					// A coefficient byte of AA gives 0.1, BB gives 0.01, and any other byte falls
					// back to 1. For example, a frame ending in "BB", then the checksum, then 16
					// is logged with 0.01.
					if (factor == "AA")
					{
						factor = "0.1";
					}
					else if (factor == "BB")
					{
						factor = "0.01";
					}
					else
					{
						factor = "1";
					}
					Log.Write(this.txtReceived, " 表地址：" + meterAddr + "；采样系数：" + factor, "接收");
					this.timerReceived.Enabled = false;
					return;
				}
				if (text.Substring(0, 2) == "68" && text.Substring(text.Length - 2, 2) == "16" && text.Substring(18, 10) == "E32238E4E3" && text.Length == 34)
				{
					string meterAddr = "";
					meterAddr = this.getAcceptMeteraddr(text, this.comboBox1.Text.ToString(), this.comboBox3.Text.ToString());
					// This reply has the same 17-byte layout as the coefficient reply, but its
					// third byte from the end is read as a hex count of hours. For example, 0x18
					// is logged as "24h".
					int period = Convert.ToInt32(text.Substring(text.Length - 6, 2), 16);
					Log.Write(this.txtReceived, " 表地址：" + meterAddr + "；离散周期：" + period.ToString() + "h", "接收");
					this.timerReceived.Enabled = false;
					return;
				}
				if (text.Length == 46 && text.Substring(0, 2) == "5F" && text.Substring(text.Length - 2, 2) == "16")
				{
					// In this 23-byte 5F frame, the remaining amount sits at byte 10, the total at
					// byte 14, the status at byte 19 and the battery byte at byte 20. Both amounts
					// are four-byte hex values in hundredths.
					string remain = text.Substring(20, 8);
					// The value is converted from hex to decimal, padded to 8 digits, and a point
					// is inserted before the last two digits. For example, 0x3039 = 12345 becomes
					// "00012345", then "000123.45", which prints as 123.45.
					remain = Convert.ToInt32(remain, 16).ToString().PadLeft(8, '0');
					remain = remain.Insert(6, ".");
					// The total goes through the same steps as remain, written as one expression.
					// The fixed insert position fits values up to 99999999, which is 999999.99
					// after the point.
					string total = Convert.ToInt32(text.Substring(28, 8), 16).ToString().PadLeft(8, '0').Insert(6, ".");
					// Convert.ToDecimal parses a text such as "000123.45" as 123.45, which drops
					// the leading zeros before the value is printed.
					string remainText = Convert.ToString(Convert.ToDecimal(remain));
					string totalText = Convert.ToString(Convert.ToDecimal(total));
					// The padded binary string puts the most significant bit first, so index 0 is
					// bit 7 and index 7 is bit 0.
					string statusBits = Convert.ToString(Convert.ToInt32(text.Substring(38, 2), 16), 2).PadLeft(8, '0');
					string statusText = "";
					this.MeterErrorCode.Text = "";
					// Only some status bits are decoded. String index 0 is bit 7, index 2 is bit
					// 5, index 5 is bit 2, and indexes 6 and 7 are bits 1 and 0. Bit 7 selects the
					// communication message, which the later tests add to.
					if (statusBits.Substring(0, 1) == "0")
					{
						statusText = " NB模块和IC卡模块通信状态：正常；";
					}
					if (statusBits.Substring(0, 1) == "1")
					{
						statusText = "NB模块和IC卡模块通信状态：通信故障（上传数据为上次通信时记录数据）；";
					}
					if (statusBits.Substring(2, 1) == "0")
					{
						statusText += "卡模块干扰：正常；";
					}
					if (statusBits.Substring(2, 1) == "1")
					{
						// The error field is set here rather than appended to. It was cleared
						// above, so the result is the same, and the later tags are appended after
						// this one.
						this.MeterErrorCode.Text = "卡模块干扰";
						statusText += "卡模块干扰：干扰；";
					}
					if (statusBits.Substring(5, 1) == "0")
					{
						statusText += "卡模块欠压：正常；";
					}
					if (statusBits.Substring(5, 1) == "1")
					{
						statusText += "卡模块欠压：欠压；";
						this.MeterErrorCode.Text = this.MeterErrorCode.Text + "+卡模块欠压";
					}
					// The two low bits give the valve state: 00 is open, 01 is closed and 11 is
					// abnormal. The pair 10 adds no valve text at all.
					if (statusBits.Substring(6, 2) == "00")
					{
						statusText += "阀门状态：开；";
					}
					if (statusBits.Substring(6, 2) == "01")
					{
						statusText += "阀门状态：关；";
					}
					if (statusBits.Substring(6, 2) == "11")
					{
						statusText += "阀门状态：异常；";
						this.MeterErrorCode.Text = this.MeterErrorCode.Text + "+模块异常";
					}
					// Battery voltage is (byte + 200) / 100. A byte of 0x46 (70) gives 2.70 V,
					// which is exactly the low-battery threshold and is not flagged.
					double voltage = (double)(Convert.ToInt32(text.Substring(40, 2), 16) + 200) / 100.0;
					if (voltage < 2.7)
					{
						this.MeterErrorCode.Text = this.MeterErrorCode.Text + "+电池欠压";
					}
					// The address in the log is byte 1 followed by bytes 4 to 8, taken as
					// characters 2 to 3 and 8 to 17. Bytes 2 and 3 are left out.
					Log.Write(this.txtReceived, string.Concat(new string[]
					{
						"数据应答帧：表地址：",
						text.Substring(2, 2),
						text.Substring(8, 10),
						"\r\n剩余量：",
						remainText,
						"\r\n累计用量：",
						totalText,
						"\r\nIC卡模块状态：",
						statusText,
						"\r\n电池电压：",
						voltage.ToString(),
						"V"
					}), "接收");
					this.timerReceived.Enabled = false;
					return;
				}
				// This 47-byte 5F reply carries 86878889 at byte 9. CIMI is 15 bytes at byte 14,
				// IMEI is 15 bytes at byte 29, and the signal is at byte 44. Each identity byte is
				// one ASCII character, so 0x38 becomes '8'.
				if (text.Length == 94 && text.Substring(0, 2) == "5F" && text.Substring(18, 8) == "86878889" && text.Substring(text.Length - 2, 2) == "16")
				{
					// The checksum covers every byte except the last two. It is compared with the
					// second-to-last byte, because the last byte is the end marker 16.
					byte checkSum = Verify.GetVerifyFramesSum(TypeConvert.HexStringToByte(text.Substring(0, text.Length - 4)));
					if (checkSum.ToString("X2") == text.Substring(text.Length - 4, 2))
					{
						string cimiHex = text.Substring(28, 30);
						string cimi = "";
						for (int i = 0; i < cimiHex.Length; i += 2)
						{
							// BitConverter returns the int's bytes low byte first on little-endian
							// platforms, so index 0 holds the raw byte value. That byte is then
							// read as one ASCII character, and values above 127 come out as '?'.
							byte[] bytes = BitConverter.GetBytes(Convert.ToInt32(cimiHex.Substring(i, 2), 16));
							string chars = Encoding.ASCII.GetString(bytes).ToString();
							// BitConverter.GetBytes on an int gives four bytes, so GetString
							// returns four characters, and three of them are NUL from the zero
							// high bytes. Substring(0, 1) keeps only the character of the frame
							// byte.
							cimi += chars.Substring(0, 1);
						}
						string imeiHex = text.Substring(58, 30);
						string imei = "";
						for (int i = 0; i < imeiHex.Length; i += 2)
						{
							byte[] bytes = BitConverter.GetBytes(Convert.ToInt32(imeiHex.Substring(i, 2), 16));
							string chars = Encoding.ASCII.GetString(bytes).ToString();
							imei += chars.Substring(0, 1);
						}
						string addrPart = text.Substring(8, 10);
						string meterAddr = "";
						meterAddr = this.getAcceptMeteraddr(text, this.comboBox1.Text.ToString(), this.comboBox3.Text.ToString());
						string message = "";
						if (cimi == "" || cimi == null)
						{
							cimi = "解析为空！";
						}
						if (imei == "" || imei == null)
						{
							imei = "解析为空！";
						}
						string signal = null;
						// The "99" and "FF" sentinels are compared as raw hex text before
						// conversion. Any other byte is shown as its decimal value.
						signal = text.Substring(88, 2);
						// The signal byte is tested as text first. "99" and "FF" become messages,
						// and any other value is printed in decimal, so 0x1A is shown as 26.
						if (signal == "99")
						{
							signal = "无网络";
						}
						else if (signal == "FF")
						{
							signal = "未获取到CSQ";
						}
						else
						{
							signal = Convert.ToInt32(text.Substring(88, 2), 16).ToString();
						}
						MeterEntity item = new MeterEntity
						{
							MeterAddr = meterAddr,
							CIMI = cimi,
							IMEI = imei
						};
						// No duplicate test is made in this 5F variant, so reading the same meter
						// twice adds two entries to meterList. The 68 variant further down checks
						// the grid for the IMEI first.
						this.meterList.Add(item);
						// A List<T> does not notify the grid when it changes. Setting DataSource
						// to null and then back forces the grid to rebind and show the new row.
						this.dgv_MetersInfo.DataSource = null;
						this.dgv_MetersInfo.DataSource = this.meterList;
						message = "表地址：" + meterAddr + "\r\n；CIMI：" + cimi + "\r\n；IMEI：" + imei + "\r\n信号强度：" + signal;
						Log.Write(this.txtReceived, message, "接收");
						this.timerReceived.Enabled = false;
						// SaveMeterInfoNow receives the raw address characters 8 to 17 (addrPart)
						// rather than the decoded meterAddr, and then the IMEI and CIMI in that
						// order.
						this.SaveMeterInfoNow(addrPart, imei, cimi);
					}
					return;
				}
				// This 25-byte version reply carries 8988878685 at byte 9. The version is nine
				// ASCII bytes starting at byte 14, the checksum is at byte 23 and the end byte at
				// 24. A reply whose checksum fails is dropped without a log line.
				if (text.Length == 50 && text.Substring(0, 2) == "68" && text.Substring(18, 10) == "8988878685" && text.Substring(text.Length - 2, 2) == "16")
				{
					byte checkSum = Verify.GetVerifyFramesSum(TypeConvert.HexStringToByte(text.Substring(0, text.Length - 4)));
					if (checkSum.ToString("X2") == text.Substring(text.Length - 4, 2))
					{
						string versionHex = text.Substring(28, 18);
						string version = "";
						for (int i = 0; i < versionHex.Length; i += 2)
						{
							byte[] bytes = BitConverter.GetBytes(Convert.ToInt32(versionHex.Substring(i, 2), 16));
							string chars = Encoding.ASCII.GetString(bytes).ToString();
							version += chars.Substring(0, 1);
						}
						string meterAddr = "";
						meterAddr = this.getAcceptMeteraddr(text, this.comboBox1.Text.ToString(), this.comboBox3.Text.ToString());
						version = "  表地址：" + meterAddr + "；版本号：" + version + "   注意：如果切换升级模式的话，请注意修改串口波特率为4800，其它操作请忽略。";
						Log.Write(this.txtReceived, version, "接收");
						this.timerReceived.Enabled = false;
						// While isInUpgradeMode is set, a valid version reply enables
						// btnStartUpgrade.
						if (this.isInUpgradeMode)
						{
							this.btnStartUpgrade.Enabled = true;
						}
					}
					return;
				}
				// This version reply has the same 25-byte layout but another marker. It is decoded
				// the same way and does not touch the upgrade button.
				if (text.Length == 50 && text.Substring(0, 2) == "68" && text.Substring(18, 10) == "5958575655" && text.Substring(text.Length - 2, 2) == "16")
				{
					byte checkSum = Verify.GetVerifyFramesSum(TypeConvert.HexStringToByte(text.Substring(0, text.Length - 4)));
					if (checkSum.ToString("X2") == text.Substring(text.Length - 4, 2))
					{
						string versionHex = text.Substring(28, 18);
						string version = "";
						for (int i = 0; i < versionHex.Length; i += 2)
						{
							byte[] bytes = BitConverter.GetBytes(Convert.ToInt32(versionHex.Substring(i, 2), 16));
							string chars = Encoding.ASCII.GetString(bytes).ToString();
							version += chars.Substring(0, 1);
						}
						string meterAddr = "";
						meterAddr = this.getAcceptMeteraddr(text, this.comboBox1.Text.ToString(), this.comboBox3.Text.ToString());
						version = "  表地址：" + meterAddr + "；版本号：" + version;
						Log.Write(this.txtReceived, version, "接收");
						this.timerReceived.Enabled = false;
					}
					return;
				}
				// In this 17-byte 5F reply, byte 14 selects the upload platform: 77 is the test
				// platform, 88 is the production platform and 99 is the third option. Any other
				// value writes no log line and falls through to the tests below.
				if (text.Length == 34 && text.Substring(0, 2) == "5F" && text.Substring(18, 10) == "8786858483" && text.Substring(text.Length - 2, 2) == "16")
				{
					string meterAddr = "";
					meterAddr = this.getAcceptMeteraddr(text, this.comboBox1.Text.ToString(), this.comboBox3.Text.ToString());
					if (text.Substring(28, 2) == "77")
					{
						Log.Write(this.txtReceived, "表地址：" + meterAddr + "；上传平台为测试平台！", "接收");
						this.timerReceived.Enabled = false;
						return;
					}
					else if (text.Substring(28, 2) == "88")
					{
						Log.Write(this.txtReceived, "表地址：" + meterAddr + "；上传平台为正式平台！", "接收");
						this.timerReceived.Enabled = false;
						return;
					}
					else if (text.Substring(28, 2) == "99")
					{
						Log.Write(this.txtReceived, "表地址：" + meterAddr + "；上传平台为AEP平台！", "接收");
						this.timerReceived.Enabled = false;
						return;
					}
				}
				// In this 17-byte reply with C858 at byte 9, byte 14 selects the SIM order. 00
				// means a bad parameter, 11 the front card, 22 the back card, 33 front then back,
				// and 44 back then front. Any other value logs an empty choice.
				if (text.Length == 34 && text.Substring(0, 2) == "68" && text.Substring(18, 4) == "C858" && text.Substring(text.Length - 2, 2) == "16")
				{
					string simText = "";
					if (text.Substring(28, 2) == "00")
					{
						simText = "参数有误";
					}
					else if (text.Substring(28, 2) == "11")
					{
						simText = "正面SIM";
					}
					else if (text.Substring(28, 2) == "22")
					{
						simText = "背面SIM";
					}
					else if (text.Substring(28, 2) == "33")
					{
						simText = "先正面SIM后背面SIM";
					}
					else if (text.Substring(28, 2) == "44")
					{
						simText = "先背面SIM后正面SIM";
					}
					string meterAddr = "";
					meterAddr = this.getAcceptMeteraddr(text, this.comboBox1.Text.ToString(), this.comboBox3.Text.ToString());
					Log.Write(this.txtReceived, "表地址：" + meterAddr + " 数据：" + simText + "!", "接收");
					this.timerReceived.Enabled = false;
					return;
				}
				if (text.Length == 34 && text.Substring(0, 2) == "5F" && text.Substring(18, 10) == "E7E6E5E4E3" && text.Substring(text.Length - 2, 2) == "16")
				{
					string meterAddr = "";
					meterAddr = this.getAcceptMeteraddr(text, this.comboBox1.Text.ToString(), this.comboBox3.Text.ToString());
					string frequency = text.Substring(28, 2);
					// The byte is matched as text, so "10" is the hex byte 0x10. The table runs
					// from "00" for 21 hours down to "20" for one hour. Bytes such as 0x0A to 0x0F
					// and 0x1A to 0x1F have no case, and they are logged as their raw two
					// characters.
					switch (frequency)
					{
					case "00":
						frequency = "二十一小时";
						break;
					case "01":
						frequency = "二十小时";
						break;
					case "02":
						frequency = "十九小时";
						break;
					case "03":
						frequency = "十八小时";
						break;
					case "04":
						frequency = "十七小时";
						break;
					case "05":
						frequency = "十六小时";
						break;
					case "06":
						frequency = "十五小时";
						break;
					case "07":
						frequency = "十四小时";
						break;
					case "08":
						frequency = "十三小时";
						break;
					case "09":
						frequency = "十二小时";
						break;
					case "10":
						frequency = "十一小时";
						break;
					case "11":
						frequency = "十小时";
						break;
					case "12":
						frequency = "九小时";
						break;
					case "13":
						frequency = "八小时";
						break;
					case "14":
						frequency = "七小时";
						break;
					case "15":
						frequency = "六小时";
						break;
					case "16":
						frequency = "五小时";
						break;
					case "17":
						frequency = "四小时";
						break;
					case "18":
						frequency = "三小时";
						break;
					case "19":
						frequency = "二小时";
						break;
					case "20":
						frequency = "一小时";
						break;
					}
					Log.Write(this.txtReceived, "表地址：" + meterAddr + "；上传频率为：" + frequency, "接收");
					this.timerReceived.Enabled = false;
					return;
				}
				// The 5F valve reply may be 17 or 24 bytes, with command 84 at byte 9 and the
				// state at byte 14: 55 is open and AA is closed. Any other state writes no log
				// line and continues to the tests below.
				if ((text.Length == 34 || text.Length == 48) && text.Substring(0, 2) == "5F" && text.Substring(18, 2) == "84" && text.Substring(text.Length - 2, 2) == "16")
				{
					string meterAddr = "";
					meterAddr = this.getAcceptMeteraddr(text, this.comboBox1.Text.ToString(), this.comboBox3.Text.ToString());
					if (text.Substring(28, 2) == "55")
					{
						Log.Write(this.txtReceived, "表地址：" + meterAddr + "；阀门状态：开阀！", "接收");
						this.timerReceived.Enabled = false;
						return;
					}
					else if (text.Substring(28, 2) == "AA")
					{
						Log.Write(this.txtReceived, "表地址：" + meterAddr + "；阀门状态：关阀！", "接收");
						this.timerReceived.Enabled = false;
						return;
					}
				}
				// This 30-byte card reply carries command 82 at byte 9. The total recharge is at
				// bytes 14–15, the signed remaining amount at bytes 16–17 with a hundredths byte
				// at 18, this recharge at bytes 19–20, then status at 21, flags at 22, reasons at
				// 23 and the battery at 27.
				if (text.Length == 60 && text.Substring(0, 2) == "68" && text.Substring(18, 2) == "82" && text.Substring(text.Length - 2, 2) == "16")
				{
					string message = "";
					string totalHex = text.Substring(28, 4);
					message = message + "充值总量：" + Convert.ToInt32(totalHex, 16).ToString() + "；";
					message = message + "\r\n" + "";
					decimal remainRaw = (decimal)Convert.ToInt16(text.Substring(32, 4), 16);
					this.MeterErrorCode.Text = "";
					int remain = 0;
					remain = Convert.ToInt32(text.Substring(32, 4), 16);
					if (remain > 32767)
					{
						// The 16-bit value is read as signed. For example, 0xFFFE = 65534:
						// subtract 1 to get 65533, complement it and cast to short to get 2, then
						// negate to get -2.
						remain = -Convert.ToInt32(Convert.ToString((short)(~(remain - 1)), 2).PadLeft(16, '0'), 2);
					}
					// The byte at offset 36 is parsed as decimal digits, not hex, and subtracted
					// in hundredths. For example, remain 5 with "25" gives 4.75. Hex letters in
					// that byte throw.
					double remainAmount = Convert.ToDouble(remain) - Convert.ToDouble(text.Substring(36, 2)) * 0.01;
					message = message + "剩余量：" + remainAmount.ToString() + "；\r\n";
					string rechargeHex = text.Substring(38, 4);
					message = message + "本次充值：" + Convert.ToInt32(rechargeHex, 16).ToString() + "；";
					message = message + "\r\n" + "";
					string statusHex = text.Substring(42, 2);
					string flagHex = text.Substring(44, 2);
					string statusBits = Convert.ToString(Convert.ToInt32(statusHex, 16), 2).PadLeft(8, '0');
					string otherText = "";
					string flagBits = flagHex;
					flagBits = Convert.ToString(Convert.ToInt32(flagBits, 16), 2).PadLeft(8, '0');
					string meterText = "计量相关：";
					string valveText = "阀门相关：";
					// In the status bits, string index i is bit 7−i. The decoded bits are 7 for
					// attack, 6 for low battery, 5 for sampling fault, 3 for power loss, 2 for
					// valve fault and 0 for valve closed. Bits 4 and 1 are not read.
					if (statusBits.Substring(0, 1) == "0")
					{
						otherText = " 攻击状态：正常；";
					}
					if (statusBits.Substring(0, 1) == "1")
					{
						otherText = " 攻击状态：攻击；";
						this.MeterErrorCode.Text = this.MeterErrorCode.Text + "+攻击";
					}
					if (statusBits.Substring(1, 1) == "0")
					{
						otherText += "电池状态：正常；";
					}
					if (statusBits.Substring(1, 1) == "1")
					{
						otherText += "电池状态：电量低；";
						this.MeterErrorCode.Text = this.MeterErrorCode.Text + "+电量低";
					}
					if (statusBits.Substring(2, 1) == "0")
					{
						meterText += "采样：正常；";
					}
					if (statusBits.Substring(2, 1) == "1")
					{
						meterText += "采样：故障；";
						this.MeterErrorCode.Text = this.MeterErrorCode.Text + "+采样故障";
					}
					if (statusBits.Substring(4, 1) == "0")
					{
						otherText += "电池状态：正常；";
					}
					if (statusBits.Substring(4, 1) == "1")
					{
						otherText += "电池状态：掉电；";
						this.MeterErrorCode.Text = this.MeterErrorCode.Text + "+掉电";
					}
					if (statusBits.Substring(5, 1) == "0")
					{
						valveText += "阀门故障状态：正常；";
					}
					if (statusBits.Substring(5, 1) == "1")
					{
						valveText += "阀门故障状态：故障；";
						this.MeterErrorCode.Text = this.MeterErrorCode.Text + "+阀门故障";
					}
					if (statusBits.Substring(7, 1) == "0")
					{
						valveText += "阀门状态：开；";
					}
					if (statusBits.Substring(7, 1) == "1")
					{
						valveText += "阀门状态：关；";
					}
					// Only the low two bits of the flag byte encode the emergency count, as binary
					// text.
					if (flagBits.Substring(6, 2) == "00")
					{
						otherText += "应急次数：0次；";
					}
					if (flagBits.Substring(6, 2) == "01")
					{
						otherText += "应急次数：1次；";
					}
					if (flagBits.Substring(6, 2) == "10")
					{
						otherText += "应急次数：2次；";
					}
					// In the flag byte, bit 2 (index 5) is the factory mark, bit 3 (index 4) the
					// 50-ton alarm, bit 4 (index 3) the 2-ton alarm and bit 6 (index 1) the upload
					// platform. A count pair of 11 adds no count text.
					if (flagBits.Substring(5, 1) == "0")
					{
						otherText += "出厂标识：非出厂；";
					}
					if (flagBits.Substring(5, 1) == "1")
					{
						otherText += "出厂标识：出厂状态；";
					}
					if (flagBits.Substring(4, 1) == "0")
					{
						otherText += "50吨报警：未报警；";
					}
					if (flagBits.Substring(4, 1) == "1")
					{
						otherText += "50吨报警：报警；";
					}
					if (flagBits.Substring(3, 1) == "0")
					{
						otherText += "2吨报警：未报警；";
					}
					if (flagBits.Substring(3, 1) == "1")
					{
						otherText += "2吨报警：报警；";
					}
					if (flagBits.Substring(1, 1) == "0")
					{
						otherText += "上传地址：正式平台；";
					}
					if (flagBits.Substring(1, 1) == "1")
					{
						otherText += "上传地址：测试平台；";
					}
					// Each reason bit adds to the open list when it is 0 and to the close list
					// when it is 1. Bit 4 (index 3) is the exception and adds a close reason only
					// when it is set. A byte of 0x00 therefore gives seven open reasons and no
					// close reasons.
					string reasonBits = Convert.ToString(Convert.ToInt32(text.Substring(46, 2), 16), 2).PadLeft(8, '0');
					string openReason = "开阀原因：";
					string closeReason = "关阀原因：";
					if (reasonBits.Substring(0, 1) == "0")
					{
						openReason += "50 吨报警后用户卡开阀；";
					}
					if (reasonBits.Substring(0, 1) == "1")
					{
						closeReason += "50 吨报警关阀；";
					}
					if (reasonBits.Substring(1, 1) == "0")
					{
						openReason += "2 吨报警后用户卡开阀；";
					}
					if (reasonBits.Substring(1, 1) == "1")
					{
						closeReason += "2 吨报警关阀；";
					}
					if (reasonBits.Substring(2, 1) == "0")
					{
						openReason += "红外开阀；";
					}
					if (reasonBits.Substring(2, 1) == "1")
					{
						closeReason += "红外关阀；";
					}
					if (reasonBits.Substring(3, 1) == "1")
					{
						closeReason += "攻击关阀；";
					}
					if (reasonBits.Substring(4, 1) == "0")
					{
						openReason += "NB 远程开阀；";
					}
					if (reasonBits.Substring(4, 1) == "1")
					{
						closeReason += "NB 远程关阀；";
					}
					if (reasonBits.Substring(5, 1) == "0")
					{
						openReason += "应急卡开阀；";
					}
					if (reasonBits.Substring(5, 1) == "1")
					{
						closeReason += "清零卡关阀；";
					}
					if (reasonBits.Substring(6, 1) == "0")
					{
						openReason += "正常开阀；";
					}
					if (reasonBits.Substring(6, 1) == "1")
					{
						closeReason += "欠费关阀；";
					}
					if (reasonBits.Substring(7, 1) == "0")
					{
						openReason += "万用卡开阀；";
					}
					if (reasonBits.Substring(7, 1) == "1")
					{
						closeReason += "出厂关阀；";
					}
					message = message + meterText + "\r\n";
					message = message + valveText + "\r\n";
					message = message + "其他：" + otherText + "\r\n";
					// A list that gained nothing still equals its bare label and is left out of
					// the message. With 0xFF, all eight close reasons are listed and the open list
					// is omitted.
					if (openReason.Trim() != "开阀原因：")
					{
						message = message + openReason + "\r\n";
					}
					if (closeReason.Trim() != "关阀原因：")
					{
						message = message + closeReason + "\r\n";
					}
					string voltageHex = text.Substring(54, 2);
					// The battery uses the same (byte + 200) / 100 rule as the other replies, so
					// 0x50 = 80 gives 2.8 V. This branch adds no low-battery tag.
					string voltageText = "电池电压：" + ((double)(Convert.ToInt32(voltageHex, 16) + 200) / 100.0).ToString() + "V；";
					message += voltageText;
					Log.Write(this.txtReceived, string.Concat(new string[]
					{
						"射频卡相关数据应答帧：表地址：",
						text.Substring(2, 2),
						text.Substring(8, 10),
						"；\r\n",
						message
					}), "接收");
					this.timerReceived.Enabled = false;
					return;
				}
				// An 18-byte frame is either a 6893 acknowledgement or a stall-threshold reply
				// with A099989796 at byte 9. The threshold is the two bytes at byte 14, read as
				// unsigned, so FFFF gives 65535.
				if (text.Length == 36 && ((text.Substring(0, 4) == "6893" && text.Substring(text.Length - 2, 2) == "16") || text.Substring(18, 10) == "A099989796"))
				{
					if (text.Substring(0, 4) == "6893" && text.Substring(text.Length - 2, 2) == "16")
					{
						Log.Write(this.txtReceived, "表地址：" + text.Substring(4, 12) + "；厂商代码：" + text.Substring(16, 4) + "；设置终端采样与上传参数成功！", "接收");
						this.timerReceived.Enabled = false;
						return;
					}
					else if (text.Substring(18, 10) == "A099989796")
					{
						string meterAddr = "";
						string meterMode = this.comboBox1.Text.ToString();
						meterAddr = this.getAcceptMeteraddr(text, meterMode, this.comboBox3.Text.ToString());
						string threshold = Convert.ToUInt16(text.Substring(28, 4), 16).ToString();
						Log.Write(this.txtReceived, "表地址：" + meterAddr + "；堵转阈值：" + threshold + "；", "接收");
						this.timerReceived.Enabled = false;
						return;
					}
				}
				// The 6894 acknowledgement is logged, and then a follow-up frame carrying a fixed
				// IP and port is built and sent. Addr supplies the address part of that frame.
				if (text.Length == 40 && text.Substring(0, 4) == "6894" && text.Substring(text.Length - 2, 2) == "16")
				{
					Log.Write(this.txtReceived, "表地址：" + text.Substring(4, 12) + "；厂商代码：" + text.Substring(16, 4) + "；设置表底数成功！", "接收");
					this.timerReceived.Enabled = false;
					string addr = Addr;
					string code = Code;
					// Each octet must be exactly three digits, because the parts are taken at
					// fixed offsets 0, 4, 8 and 12. Each octet becomes two hex digits; for
					// example, "010" becomes "0A".
					string ip = "203.000.113.017";
					// Each part is parsed as a decimal number and formatted as hex without
					// padding. For example, 113 gives "71" and 10 gives "A". The missing leading
					// zero is added when the four parts are joined.
					int part = Convert.ToInt32(ip.Substring(0, 3));
					string ipHex1 = part.ToString("X");
					part = Convert.ToInt32(ip.Substring(4, 3));
					string ipHex2 = part.ToString("X");
					part = Convert.ToInt32(ip.Substring(8, 3));
					string ipHex3 = part.ToString("X");
					part = Convert.ToInt32(ip.Substring(12, 3));
					string ipHex4 = part.ToString("X");
					ip = ipHex1.PadLeft(2, '0') + ipHex2.PadLeft(2, '0') + ipHex3.PadLeft(2, '0') + ipHex4.PadLeft(2, '0');
					string port = "1209";
					part = Convert.ToInt32(port);
					port = part.ToString("X");
					// The port is sent as four hex digits. For example, 1209 = 0x4B9, padded to
					// "04B9".
					port = port.PadLeft(4, '0');
					// The frame is the start byte, the address, fixed bytes, then IP and port. The
					// one-byte sum of those bytes and the end byte 16 are appended below.
					byte[] frameBytes = TypeConvert.HexStringToByte(("68 " + addr + "4E 42 43 4D 43 " + ip + port).Replace(" ", ""));
					byte checkSum = Verify.GetVerifyFramesSum(frameBytes);
					// The array is made one byte longer to hold the checksum. The end byte is
					// appended afterward as the text "16", and the whole string is then turned
					// back into bytes for writing.
					byte[] fullBytes = new byte[frameBytes.Length + 1];
					Array.Copy(frameBytes, fullBytes, frameBytes.Length);
					fullBytes[fullBytes.Length - 1] = checkSum;
					string sendFrame = (TypeConvert.ByteToHexString(fullBytes) + "16").Replace(" ", "");
					byte[] sendBytes = TypeConvert.HexStringToByte(sendFrame);
					// The frame is written straight to comport, not through sendStrNoCheck, so the
					// caption and the hex frame are logged by hand below.
					this.comport.Write(sendBytes, 0, sendBytes.Length);
					this.txtSend.Text = "发送模组IP和端口设置帧成功！";
					Log.Write(this.txtReceived, this.txtSend.Text, "发送");
					// A space is inserted after every two hex characters so the log shows one byte
					// per group.
					string spacedFrame = Regex.Replace(sendFrame, ".{2}", "$0 ");
					Log.Write(this.txtReceived, spacedFrame, "发送");
					// The timer is re-armed and the send time recorded, because this branch sends
					// a new frame and expects another reply.
					this.timerReceived.Enabled = true;
					this.sendTime = DateTime.Now;
					return;
				}
				if (text.Length == 24 && text.Substring(0, 4) == "689B" && text.Substring(text.Length - 2, 2) == "16")
				{
					Log.Write(this.txtReceived, "表地址：" + text.Substring(4, 12) + "；厂商代码：" + text.Substring(16, 4) + "；清除终端备份数据成功！", "接收");
					this.timerReceived.Enabled = false;
					return;
				}
				// The 6896 acknowledgement has no length test, so any frame with that prefix and
				// the end byte 16 matches here.
				if (text.Substring(0, 4) == "6896" && text.Substring(text.Length - 2, 2) == "16")
				{
					Log.Write(this.txtReceived, "表地址：" + text.Substring(4, 12) + "；厂商代码：" + text.Substring(16, 4) + "；485参数和数据设置成功！", "接收");
					this.timerReceived.Enabled = false;
					return;
				}
				// In the 6897 clock reply, the result byte is at character 20 (byte 10). Because
				// the first test reads only the high digit, a byte of "85" also counts as success.
				// Other values write no log line and fall through.
				if (text.Length == 38 && text.Substring(0, 4) == "6897" && text.Substring(text.Length - 2, 2) == "16")
				{
					// The one-character test covers the high digit, and the second test parses
					// both characters as decimal. A hex letter in this byte makes Convert.ToInt32
					// throw.
					if (text.Substring(20, 1) == "8" || Convert.ToInt32(text.Substring(20, 2)) == 8)
					{
						Log.Write(this.txtReceived, "表地址：" + text.Substring(4, 12) + "；厂商代码：" + text.Substring(16, 4) + "；设置时钟成功！", "接收");
						this.timerReceived.Enabled = false;
						return;
					}
					else if (text.Substring(20, 1) == "5" || Convert.ToInt32(text.Substring(20, 2)) == 5)
					{
						Log.Write(this.txtReceived, "表地址：" + text.Substring(4, 12) + "；厂商代码：" + text.Substring(16, 4) + "；设置时钟失败！", "接收");
						this.timerReceived.Enabled = false;
						return;
					}
				}
				if (text.Length == 24 && text.Substring(0, 4) == "689A" && text.Substring(text.Length - 2, 2) == "16")
				{
					Log.Write(this.txtReceived, "表地址：" + text.Substring(4, 12) + "；厂商代码：" + text.Substring(16, 4) + "；恢复出厂设置成功！", "接收");
					this.timerReceived.Enabled = false;
					return;
				}
				// This is the 68-prefixed valve reply. It uses the same 17-byte layout and state
				// codes as the 5F variant above.
				if (text.Length == 34 && text.Substring(0, 2) == "68" && text.Substring(18, 2) == "84" && text.Substring(text.Length - 2, 2) == "16")
				{
					string meterAddr = "";
					meterAddr = this.getAcceptMeteraddr(text, this.comboBox1.Text.ToString(), this.comboBox3.Text.ToString());
					if (text.Substring(28, 2) == "55")
					{
						Log.Write(this.txtReceived, "表地址：" + meterAddr + "；阀门状态：开阀！", "接收");
						this.timerReceived.Enabled = false;
						return;
					}
					else if (text.Substring(28, 2) == "AA")
					{
						Log.Write(this.txtReceived, "表地址：" + meterAddr + "；阀门状态：关阀！", "接收");
						this.timerReceived.Enabled = false;
						return;
					}
				}
				if (text.Length == 34 && text.Substring(0, 2) == "68" && text.Substring(18, 4) == "E9E9" && text.Substring(text.Length - 2, 2) == "16")
				{
					// The wait time is read as decimal digits, so "30" means 30 seconds, not 0x30.
					int waitSeconds = Convert.ToInt32(text.Substring(28, 2));
					// The address logged here is bytes 1 to 8, taken as characters 2 to 17 without
					// going through getAcceptMeteraddr.
					Log.Write(this.txtReceived, "表地址：" + text.Substring(2, 16) + "；设置" + waitSeconds.ToString() + "秒等待指令时间！", "接收");
					this.timerReceived.Enabled = false;
					return;
				}
				// For any 16-byte frame the address is decoded before the marker is checked. When
				// neither D2D3 nor E984 is found at byte 9, the text continues to the tests below.
				if (text.Length == 32)
				{
					string meterAddr = "";
					string meterMode = this.comboBox1.Text.ToString();
					meterAddr = this.getAcceptMeteraddr(text, meterMode, this.comboBox3.Text.ToString());
					if (text.Substring(0, 2) == "68" && text.Substring(18, 4) == "D2D3" && text.Substring(text.Length - 2, 2) == "16")
					{
						Log.Write(this.txtReceived, "表地址：" + meterAddr + "；上传次数重置成功！", "接收");
						this.timerReceived.Enabled = false;
						return;
					}
					else if (text.Substring(0, 2) == "68" && text.Substring(18, 4) == "E984" && text.Substring(text.Length - 2, 2) == "16")
					{
						Log.Write(this.txtReceived, "表地址：" + meterAddr + "；清除历史数据成功！", "接收");
						this.timerReceived.Enabled = false;
						return;
					}
				}
				// This history reply has no length test. The date sits at bytes 12–14, the frozen
				// total at bytes 15–18, and 24 hourly readings follow from byte 19. The readings
				// are decimal digit text, so an A–F digit in them throws.
				if (text.Substring(0, 2) == "68" && text.Substring(18, 4) == "E883" && text.Substring(text.Length - 2, 2) == "16")
				{
					string meterMode = this.comboBox1.Text.ToString();
					this.getAcceptMeteraddr(text, meterMode, this.comboBox3.Text.ToString());
					Convert.ToInt32(text.Substring(28, 2), 16);
					string history = "\r\n";
					decimal divisor = new decimal(100);
					// A point length of "3" means the readings have three decimal places, so the
					// divisor is 1000. Otherwise it is 100; for example, "00012345" / 100 =
					// 123.45.
					if (this.spotLen.Text.ToString() == "3")
					{
						divisor = new decimal(1000);
					}
					else
					{
						divisor = new decimal(100);
					}
					// Five AA bytes starting at byte 11 mean there is no record, and only that
					// message is logged.
					if (text.Substring(22, 10) == "AAAAAAAAAA")
					{
						history += "无数据";
					}
					else
					{
						// The two-digit year is shown with the prefix "20" in front of it. The
						// month and day are shown as they appear in the frame.
						history = history + "历史数据日期：20" + text.Substring(24, 2) + "年" + text.Substring(26, 2) + "月" + text.Substring(28, 2) + "日\r\n";
						history += string.Format("冻结当前累计量：{0}\r\n", Convert.ToDecimal(text.Substring(30, 8)) / divisor);
						// There are 24 hourly readings of 8 characters each, starting at offset
						// 38. The frame must hold at least 38 + 192 characters or Substring
						// throws.
						for (int i = 0; i < 24; i++)
						{
							string reading = text.Substring(38 + 8 * i, 8);
							history = history + "数据" + (i + 1).ToString() + " 时间：" + i.ToString() + "点  ";
							history = history + "表读数：" + (Convert.ToDecimal(reading) / divisor).ToString();
							history += "\r\n";
						}
					}
					Log.Write(this.txtReceived, "读取历史数据回复，表地址：" + text.Substring(2, 16) + " " + history, "接收");
					this.timerReceived.Enabled = false;
					return;
				}
				if (text.Substring(0, 2) == "68" && text.Substring(18, 8) == "AEA8A7A6" && text.Substring(text.Length - 2, 2) == "16")
				{
					string meterMode = this.comboBox1.Text.ToString();
					this.getAcceptMeteraddr(text, meterMode, this.comboBox3.Text.ToString());
					// The record count comes from the frame. Each reading is 8 decimal digits
					// divided by 100, and a count larger than the frame holds throws.
					int count = Convert.ToInt32(text.Substring(26, 2), 16);
					string backup = "\r\n";
					for (int i = 0; i < count; i++)
					{
						// Record i starts at character 28 + 8i. For a count of 3 the last record
						// starts at 44, so the frame needs at least 52 characters before its
						// checksum.
						string reading = text.Substring(28 + 8 * i, 8);
						backup = backup + "数据" + (i + 1).ToString() + " 时间：" + i.ToString() + "点  ";
						backup = backup + "表读数：" + ((decimal)Convert.ToInt32(reading) / new decimal(100)).ToString();
						backup += "\r\n";
					}
					Log.Write(this.txtReceived, "读取备份数据回复，表地址：" + text.Substring(2, 16) + " " + backup, "接收");
					this.timerReceived.Enabled = false;
					return;
				}
				// This is the 68 variant of the platform reply. It uses the same codes 77, 88 and
				// 99, and any other value also falls through without a log line.
				if (text.Length == 34 && text.Substring(0, 2) == "68" && text.Substring(18, 10) == "8786858483" && text.Substring(text.Length - 2, 2) == "16")
				{
					string meterAddr = "";
					string meterMode = this.comboBox1.Text.ToString();
					meterAddr = this.getAcceptMeteraddr(text, meterMode, this.comboBox3.Text.ToString());
					if (text.Substring(28, 2) == "77")
					{
						Log.Write(this.txtReceived, "表地址：" + meterAddr + "；上传平台为测试平台！", "接收");
						this.timerReceived.Enabled = false;
						return;
					}
					else if (text.Substring(28, 2) == "88")
					{
						Log.Write(this.txtReceived, "表地址：" + meterAddr + "；上传平台为正式平台！", "接收");
						this.timerReceived.Enabled = false;
						return;
					}
					else if (text.Substring(28, 2) == "99")
					{
						Log.Write(this.txtReceived, "表地址：" + meterAddr + "；上传平台为AEP平台！", "接收");
						this.timerReceived.Enabled = false;
						return;
					}
				}
				if (text.Length == 34 && text.Substring(0, 2) == "68" && text.Substring(18, 10) == "E7E6E5E4E3" && text.Substring(text.Length - 2, 2) == "16")
				{
					string meterAddr = "";
					meterAddr = this.getAcceptMeteraddr(text, this.comboBox1.Text.ToString(), this.comboBox3.Text.ToString());
					string frequency = text.Substring(28, 2);
					// The lookup is the same text-keyed table as in the 5F frequency reply. The
					// protocol check below can replace its result.
					switch (frequency)
					{
					case "00":
						frequency = "二十一小时";
						break;
					case "01":
						frequency = "二十小时";
						break;
					case "02":
						frequency = "十九小时";
						break;
					case "03":
						frequency = "十八小时";
						break;
					case "04":
						frequency = "十七小时";
						break;
					case "05":
						frequency = "十六小时";
						break;
					case "06":
						frequency = "十五小时";
						break;
					case "07":
						frequency = "十四小时";
						break;
					case "08":
						frequency = "十三小时";
						break;
					case "09":
						frequency = "十二小时";
						break;
					case "10":
						frequency = "十一小时";
						break;
					case "11":
						frequency = "十小时";
						break;
					case "12":
						frequency = "九小时";
						break;
					case "13":
						frequency = "八小时";
						break;
					case "14":
						frequency = "七小时";
						break;
					case "15":
						frequency = "六小时";
						break;
					case "16":
						frequency = "五小时";
						break;
					case "17":
						frequency = "四小时";
						break;
					case "18":
						frequency = "三小时";
						break;
					case "19":
						frequency = "二小时";
						break;
					case "20":
						frequency = "一小时";
						break;
					}
					// With this protocol selected, the byte is a plain hex count of hours, and it
					// overrides the lookup table above.
					if (this.comboBox3.Text == "哈尔滨协议")
					{
						frequency = Convert.ToInt32(text.Substring(28, 2), 16).ToString();
					}
					Log.Write(this.txtReceived, "表地址：" + meterAddr + "；上传频率为：" + frequency, "接收");
					this.timerReceived.Enabled = false;
					return;
				}
				// This 77-byte module identity reply carries 2627282900 at byte 9. ICCID is 20
				// bytes at byte 14, IMEI 15 bytes at byte 34, CIMI 15 bytes at byte 49, and CSQ is
				// one byte at byte 64. ConvertAscill turns each hex field into text.
				if (text.Length == 154 && text.Substring(0, 2) == "68" && text.Substring(18, 10) == "2627282900" && text.Substring(text.Length - 2, 2) == "16")
				{
					string meterAddr = "";
					meterAddr = this.getAcceptMeteraddr(text, this.comboBox1.Text.ToString(), this.comboBox3.Text.ToString());
					string rowAddr = meterAddr;
					string iccid = this.ConvertAscill(text.Substring(28, 40));
					string imei = this.ConvertAscill(text.Substring(68, 30));
					string cimi = this.ConvertAscill(text.Substring(98, 30));
					string csq = Convert.ToInt32(text.Substring(128, 2), 16).ToString();
					Log.Write(this.txtReceived, string.Concat(new string[]
					{
						"表地址：",
						meterAddr,
						"\r\nIMEI：  ",
						imei,
						"\r\nCIMI：  ",
						cimi,
						"\r\nICCID： ",
						iccid,
						"\r\n信号强度： ",
						csq
					}), "接收");
					this.timerReceived.Enabled = false;
					this.txt_oldAdress.Text = meterAddr;
					this.CollectAddr.Focus();
					this.CollectAddr.SelectAll();
					// skinCheckBox1 turns on saving to the daily workbook and adding a row to the
					// grid. When it is off, only the log, the old-address box and the grid scroll
					// change.
					if (this.skinCheckBox1.Checked)
					{
						if (!Directory.Exists(Environment.CurrentDirectory + "\\\\Excel"))
						{
							Directory.CreateDirectory(Environment.CurrentDirectory + "\\\\Excel");
						}
						// One workbook is kept per day. Entries from later days go to a new file.
						string excelPath = Environment.CurrentDirectory + "\\Excel\\保存表地址和IMEI" + DateTime.Now.ToString("yyyy-MM-dd") + ".xls";
						if (!File.Exists(excelPath))
						{
							// A new file is seeded with the five columns and one blank row, so the
							// later import returns a table with those columns.
							File.Create(excelPath).Close();
							DataTable dataTable = new DataTable
							{
								Columns = 
								{
									{
										"表地址",
										typeof(string)
									},
									{
										"IMEI",
										typeof(string)
									},
									{
										"CIMI",
										typeof(string)
									},
									{
										"ICCID",
										typeof(string)
									},
									{
										"CSQ",
										typeof(string)
									}
								}
							};
							DataRow dataRow = dataTable.NewRow();
							dataRow[0] = "";
							dataRow[1] = "";
							dataRow[2] = "";
							dataRow[3] = "";
							dataRow[4] = "";
							dataTable.Rows.Add(dataRow);
							ExcelHelper.DataTableToExcel(dataTable, excelPath);
						}
						// Single quotes are doubled because DataTable.Select treats the text as a
						// filter expression.
						string imeiFilter = string.Format("IMEI='{0}'", (imei ?? "").Replace("'", "''"));
						// If this IMEI is already in the in-memory table, the grid scrolls to its
						// row and the Excel file is not touched.
						if (this.dtTemp != null && this.dtTemp.Rows.Count > 0)
						{
							// The row's position in dtTemp is used as the grid row index. dtTemp
							// and the grid rows must stay in the same order, or the wrong grid row
							// is selected.
							DataRow[] rows = this.dtTemp.Select(imeiFilter);
							if (rows.Length != 0)
							{
								int rowIndex = this.dtTemp.Rows.IndexOf(rows[0]);
								this.dgv_MetersInfo.ClearSelection();
								this.dgv_MetersInfo.FirstDisplayedScrollingRowIndex = rowIndex;
								this.dgv_MetersInfo.Rows[rowIndex].Selected = true;
								return;
							}
						}
						DataTable excelTable = ExcelHelper.ImportExcelToDataTable(excelPath);
						bool exists = false;
						if (excelTable != null && excelTable.Rows.Count > 0)
						{
							// An IMEI already in the file is not written again, so scanning the
							// same meter twice adds only one row per day.
							exists = (excelTable.Select(imeiFilter).Length != 0);
						}
						if (!exists)
						{
							// The new row fills the five columns in their order: address, IMEI,
							// CIMI, ICCID and CSQ.
							DataRow newRow = excelTable.NewRow();
							newRow[0] = rowAddr;
							newRow[1] = imei;
							newRow[2] = cimi;
							newRow[3] = iccid;
							newRow[4] = csq;
							excelTable.Rows.Add(newRow);
							ExcelHelper.DataTableToExcel(excelTable, excelPath);
						}
						// The first time through, dtTemp takes the file table's columns through
						// Clone, which copies the structure without the rows. From then on, every
						// reply that reaches this point adds a row to it.
						if (this.dtTemp == null)
						{
							this.dtTemp = excelTable.Clone();
						}
						DataRow tempRow = this.dtTemp.NewRow();
						tempRow.ItemArray = new object[]
						{
							rowAddr,
							imei,
							cimi,
							iccid,
							csq
						};
						this.dtTemp.Rows.Add(tempRow);
						TypeConvert typeConvert = new TypeConvert();
						// The grid is checked separately, because it can contain rows that came
						// from neither table.
						exists = (typeConvert.GetDgvToTable(this.dgv_MetersInfo).Select(imeiFilter).Length != 0);
						if (!exists)
						{
							int index = this.dgv_MetersInfo.Rows.Add();
							this.dgv_MetersInfo.Rows[index].Cells[0].Value = rowAddr;
							this.dgv_MetersInfo.Rows[index].Cells[1].Value = imei;
							this.dgv_MetersInfo.Rows[index].Cells[2].Value = cimi;
							this.dgv_MetersInfo.Rows[index].Cells[3].Value = iccid;
							this.dgv_MetersInfo.Rows[index].Cells[4].Value = csq;
							this.dgv_MetersInfo.FirstDisplayedScrollingRowIndex = this.dgv_MetersInfo.Rows.Count - 1;
						}
					}
					this.txt_oldAdress.Text = rowAddr;
					this.CollectAddr.Focus();
					this.CollectAddr.SelectAll();
					// Every path through this branch except the early return for a known IMEI ends
					// by scrolling the grid to its last row.
					this.dgv_MetersInfo.FirstDisplayedScrollingRowIndex = this.dgv_MetersInfo.Rows.Count - 1;
					return;
				}
				// This 22-byte reply carries command 4F at byte 9. The four address parts are at
				// bytes 14–17 and the port is the two bytes at bytes 18–19.
				if (text.Length == 44 && text.Substring(0, 2) == "68" && text.Substring(18, 2) == "4F" && text.Substring(text.Length - 2, 2) == "16")
				{
					int ip1 = Convert.ToInt16(text.Substring(28, 2), 16);
					int ip2 = Convert.ToInt16(text.Substring(30, 2), 16);
					int ip3 = Convert.ToInt16(text.Substring(32, 2), 16);
					int ip4 = Convert.ToInt16(text.Substring(34, 2), 16);
					int port = Convert.ToInt16(text.Substring(36, 4), 16);
					// The octets are zero-padded to three digits so the string can be compared
					// with the fixed address literals below.
					string address = ip1.ToString().PadLeft(3, '0') + "." + ip2.ToString().PadLeft(3, '0') + "." + ip3.ToString().PadLeft(3, '0') + "." + ip4.ToString().PadLeft(3, '0') + ":" + port.ToString();
					string place = string.Empty;
					// The address and port text is compared with three fixed strings, and on a
					// match a place label is appended to the log line. Any other address gets no
					// label.
					if (address.Equals("203.000.113.074:5100"))
					{
						place = "（芜湖）";
					}
					else if (address.Equals("203.000.113.236:5012"))
					{
						place = "（吴江）";
					}
					else if (address.Equals("203.000.113.074:5226"))
					{
						place = "（马鞍山）";
					}
					Log.Write(this.txtReceived, string.Concat(new string[]
					{
						"设置终端IP与端口成功！表地址：",
						text.Substring(2, 2),
						text.Substring(8, 10),
						"\r\nIP地址：",
						ip1.ToString(),
						".",
						ip2.ToString(),
						".",
						ip3.ToString(),
						".",
						ip4.ToString(),
						"\r\n端口：",
						port.ToString(),
						place
					}), "接收");
					this.timerReceived.Enabled = false;
					return;
				}
				// The remaining 23-byte 68 frames arrive here after every marker-based test above.
				// A frame with 0B03901F at byte 9 is the close-reason reply, and every other frame
				// is the infrared data reply. The reading has integer digits at bytes 14–16 and
				// decimals from byte 17, the status is at byte 19 and the battery at byte 20.
				if (text.Length == 46 && text.Substring(0, 2) == "68" && text.Substring(text.Length - 2, 2) == "16")
				{
					if (text.Substring(18, 8) == "0B03901F")
					{
						string integerPart = "0000000000";
						string decimalPart = "0000000000";
						// Both branches take six integer digits. Only the decimal part depends on
						// the point length: three digits when it is "3", otherwise two.
						integerPart = ((this.spotLen.Text.ToString() == "3") ? text.Substring(28, 6) : text.Substring(28, 6));
						// With a point length of 3, the decimal part takes characters 34–36, which
						// reaches into the first digit of byte 18.
						decimalPart = ((this.spotLen.Text.ToString() == "3") ? text.Substring(34, 3) : text.Substring(34, 2));
						this.MeterErrorCode.Text = "";
						// The close-reason tests run from bit 7 down to bit 4, and each match
						// overwrites the last. The lowest set bit among them wins, so 0xC0, with
						// bits 7 and 6 set, gives the bit 6 reason.
						string statusBits = Convert.ToString(Convert.ToInt32(text.Substring(38, 2), 16), 2).PadLeft(8, '0');
						string closeReason = "未关阀";
						if (statusBits.Substring(0, 1) == "1")
						{
							closeReason = "攻击关阀";
						}
						if (statusBits.Substring(1, 1) == "1")
						{
							closeReason = "NB关阀";
						}
						if (statusBits.Substring(2, 1) == "1")
						{
							closeReason = "红外关阀";
						}
						if (statusBits.Substring(3, 1) == "1")
						{
							closeReason = "30天动阀关阀";
						}
						string reading = null;
						// An 'F' in the digits means the meter reported no valid value, so the raw
						// characters are shown. Otherwise Convert.ToInt32 strips the leading
						// zeros; for example, "000123" and "45" give 123.45.
						if (integerPart.IndexOf("F") == -1)
						{
							reading = Convert.ToDouble(Convert.ToInt32(integerPart).ToString() + "." + decimalPart).ToString();
						}
						else
						{
							reading = integerPart + "." + decimalPart;
						}
						string meterAddr = "";
						meterAddr = this.getAcceptMeteraddr(text, this.comboBox1.Text.ToString(), this.comboBox3.Text.ToString());
						// The address box takes the decoded address only while it still starts
						// with six A characters. Any other text the operator typed is kept.
						if (this.CollectAddr.Text.StartsWith("AAAAAA"))
						{
							this.CollectAddr.Text = meterAddr;
						}
						this.CollectAddr.Focus();
						this.CollectAddr.SelectAll();
						Log.Write(this.txtReceived, string.Concat(new string[]
						{
							"读取上次关阀原因应答帧：表地址：",
							meterAddr,
							"\r\n表数据：",
							reading,
							"\r\n上次关阀原因：",
							closeReason
						}), "接收");
						this.txtSend.Text = "回复成功，表地址：" + meterAddr;
						this.txtSend.Font = new Font("隶书", 16f, FontStyle.Bold);
						this.txtSend.ForeColor = Color.Blue;
						this.timerReceived.Enabled = false;
					}
					else
					{
						string integerPart = "0000000000";
						string decimalPart = "0000000000";
						integerPart = ((this.spotLen.Text.ToString() == "3") ? text.Substring(28, 6) : text.Substring(28, 6));
						decimalPart = ((this.spotLen.Text.ToString() == "3") ? text.Substring(34, 3) : text.Substring(34, 2));
						this.MeterErrorCode.Text = "";
						string statusBits = Convert.ToString(Convert.ToInt32(text.Substring(38, 2), 16), 2).PadLeft(8, '0');
						string statusText = "";
						// The status bits use the same layout as the card reply: bits 7, 6, 5, 3,
						// 2 and 0 are decoded, and each fault appends a tag to the error field.
						if (statusBits.Substring(0, 1) == "0")
						{
							statusText = "攻击状态：正常；";
						}
						if (statusBits.Substring(0, 1) == "1")
						{
							statusText = "攻击状态：攻击；";
							this.MeterErrorCode.Text = this.MeterErrorCode.Text + "+攻击异常";
						}
						if (statusBits.Substring(1, 1) == "0")
						{
							statusText += "电池状态：正常；";
						}
						if (statusBits.Substring(1, 1) == "1")
						{
							statusText += "电池状态：电量低；";
							this.MeterErrorCode.Text = this.MeterErrorCode.Text + "+电量低";
						}
						if (statusBits.Substring(2, 1) == "0")
						{
							statusText += "采样状态：采样正常；";
						}
						if (statusBits.Substring(2, 1) == "1")
						{
							statusText += "采样状态：采样故障；";
							this.MeterErrorCode.Text = this.MeterErrorCode.Text + "+采样故障";
						}
						if (statusBits.Substring(4, 1) == "0")
						{
							statusText += "断电状态：正常；";
						}
						if (statusBits.Substring(4, 1) == "1")
						{
							statusText += "断电状态：断电；";
							this.MeterErrorCode.Text = this.MeterErrorCode.Text + "+断电";
						}
						if (statusBits.Substring(5, 1) == "0")
						{
							statusText += "阀门故障：正常；";
						}
						if (statusBits.Substring(5, 1) == "1")
						{
							statusText += "阀门故障：阀门故障；";
							this.MeterErrorCode.Text = this.MeterErrorCode.Text + "+阀门故障";
						}
						if (statusBits.Substring(7, 1) == "0")
						{
							statusText += "阀门状态：开；";
						}
						if (statusBits.Substring(7, 1) == "1")
						{
							statusText += "阀门状态：关；";
						}
						double voltage = (double)(Convert.ToInt32(text.Substring(40, 2), 16) + 200) / 100.0;
						if (voltage < 2.7)
						{
							this.MeterErrorCode.Text = this.MeterErrorCode.Text + "+电池欠压";
						}
						string reading = null;
						if (integerPart.IndexOf("F") == -1)
						{
							reading = Convert.ToDouble(Convert.ToInt32(integerPart).ToString() + "." + decimalPart).ToString();
						}
						else
						{
							reading = integerPart + "." + decimalPart;
						}
						string meterAddr = "";
						meterAddr = this.getAcceptMeteraddr(text, this.comboBox1.Text.ToString(), this.comboBox3.Text.ToString());
						// An empty address box, or one starting with six A characters, takes the
						// decoded address. Otherwise the typed address is kept.
						if (this.CollectAddr.Text == "")
						{
							this.CollectAddr.Text = meterAddr;
						}
						else if (this.CollectAddr.Text.StartsWith("AAAAAA"))
						{
							this.CollectAddr.Text = meterAddr;
						}
						// A code box that still holds "AAAA" is filled with characters 2 to 5 of
						// the frame.
						if (this.CollectCode.Text.ToString() == "AAAA")
						{
							this.CollectCode.Text = text.Substring(2, 4);
						}
						this.CollectAddr.Focus();
						this.CollectAddr.SelectAll();
						// Auto-increment applies only after an address write, and only when the
						// old address is all zeros. For example, 1001 becomes 1002, and the flag
						// is cleared so the step happens once per write.
						if (this.chkMeterAddrAutoAdd.Checked && this.isSetMeterAddr && Regex.IsMatch(this.txt_oldAdress.Text, "^0+$"))
						{
							long addrValue;
							// TryParse fails on text that is not a whole number, such as hex
							// letters. The address then stays as it is, and isSetMeterAddr stays
							// set.
							if (long.TryParse(this.CollectAddr.Text, out addrValue))
							{
								this.CollectAddr.Text = (addrValue + 1L).ToString();
								this.CollectAddr.Focus();
								this.CollectAddr.SelectAll();
								this.isSetMeterAddr = false;
							}
						}
						Log.Write(this.txtReceived, string.Concat(new string[]
						{
							"红外数据应答帧：表地址：",
							meterAddr,
							"\r\n表数据：",
							reading,
							"\r\n电池电压：",
							voltage.ToString(),
							"V  \r\n",
							statusText
						}), "接收");
						this.txtSend.Text = "回复成功，表地址：" + meterAddr;
						this.txtSend.Font = new Font("隶书", 16f, FontStyle.Bold);
						this.txtSend.ForeColor = Color.Blue;
						this.timerReceived.Enabled = false;
						// The 1 s sleep runs on the UI thread, and then the set-time button is
						// clicked to continue the sequence.
						if (this.cboTime.Checked)
						{
							Thread.Sleep(1000);
							this.btnSetTime.PerformClick();
						}
					}
					return;
				}
				// This 25-byte reply carries 901F at characters 22–25 and adds pressure. The
				// reading has the same layout as the infrared reply, but the status is at byte 21
				// and the battery at byte 22.
				if (text.Length == 50 && text.Substring(0, 2) == "68" && text.Substring(22, 4) == "901F" && text.Substring(text.Length - 2, 2) == "16")
				{
					string integerPart = "0000000000";
					string decimalPart = "0000000000";
					integerPart = ((this.spotLen.Text.ToString() == "3") ? text.Substring(28, 6) : text.Substring(28, 6));
					decimalPart = ((this.spotLen.Text.ToString() == "3") ? text.Substring(34, 3) : text.Substring(34, 2));
					this.MeterErrorCode.Text = "";
					string statusBits = Convert.ToString(Convert.ToInt32(text.Substring(42, 2), 16), 2).PadLeft(8, '0');
					string statusText = "";
					if (statusBits.Substring(0, 1) == "0")
					{
						statusText = "攻击状态：正常；";
					}
					if (statusBits.Substring(0, 1) == "1")
					{
						statusText = "攻击状态：攻击；";
						this.MeterErrorCode.Text = this.MeterErrorCode.Text + "攻击异常";
					}
					if (statusBits.Substring(1, 1) == "0")
					{
						statusText += "电池状态：正常；";
					}
					if (statusBits.Substring(1, 1) == "1")
					{
						statusText += "电池状态：电量低；";
						this.MeterErrorCode.Text = this.MeterErrorCode.Text + "电量低";
					}
					if (statusBits.Substring(2, 1) == "0")
					{
						statusText += "采样状态：采样正常；";
					}
					if (statusBits.Substring(2, 1) == "1")
					{
						statusText += "采样状态：采样故障；";
						this.MeterErrorCode.Text = this.MeterErrorCode.Text + "采样故障";
					}
					if (statusBits.Substring(4, 1) == "0")
					{
						statusText += "断电状态：正常；";
					}
					if (statusBits.Substring(4, 1) == "1")
					{
						statusText += "断电状态：断电；";
						this.MeterErrorCode.Text = this.MeterErrorCode.Text + "断电";
					}
					if (statusBits.Substring(5, 1) == "0")
					{
						statusText += "阀门故障：正常；";
					}
					if (statusBits.Substring(5, 1) == "1")
					{
						statusText += "阀门故障：阀门故障；";
						this.MeterErrorCode.Text = this.MeterErrorCode.Text + "阀门故障";
					}
					if (statusBits.Substring(7, 1) == "0")
					{
						statusText += "阀门状态：开；";
					}
					if (statusBits.Substring(7, 1) == "1")
					{
						statusText += "阀门状态：关；";
					}
					// Pressure is the two-byte hex value divided by 100. For example, 0x01F4 = 500
					// gives 5.
					double pressure = (double)Convert.ToInt32(text.Substring(38, 4), 16) / 100.0;
					double voltage = (double)(Convert.ToInt32(text.Substring(44, 2), 16) + 200) / 100.0;
					if (voltage < 2.7)
					{
						this.MeterErrorCode.Text = this.MeterErrorCode.Text + "+电池欠压";
					}
					string reading = null;
					if (integerPart.IndexOf("F") == -1)
					{
						reading = Convert.ToDouble(Convert.ToInt32(integerPart).ToString() + "." + decimalPart).ToString();
					}
					else
					{
						reading = integerPart + "." + decimalPart;
					}
					string meterAddr = "";
					meterAddr = this.getAcceptMeteraddr(text, this.comboBox1.Text.ToString(), this.comboBox3.Text.ToString());
					// txt_oldAdress receives the decoded address. The auto-increment rule in the
					// infrared branch above tests this box.
					this.txt_oldAdress.Text = meterAddr;
					Log.Write(this.txtReceived, string.Concat(new string[]
					{
						"红外数据应答帧：表地址：",
						meterAddr,
						"\r\n表数据：",
						reading,
						"\r\n电池电压：",
						voltage.ToString(),
						"V  \r\n",
						statusText,
						"\r\n压力：",
						pressure.ToString()
					}), "接收");
					this.timerReceived.Enabled = false;
					return;
				}
				// This is the 68 variant of the CIMI/IMEI reply, with the same offsets and
				// checksum test as the 5F variant. It adds a grid entry and saves only when the
				// grid does not already hold that IMEI, and it passes the decoded address to
				// SaveMeterInfoNow.
				if (text.Length == 94 && text.Substring(0, 2) == "68" && text.Substring(18, 8) == "86878889" && text.Substring(text.Length - 2, 2) == "16")
				{
					byte checkSum = Verify.GetVerifyFramesSum(TypeConvert.HexStringToByte(text.Substring(0, text.Length - 4)));
					if (checkSum.ToString("X2") == text.Substring(text.Length - 4, 2))
					{
						string cimiHex = text.Substring(28, 30);
						string cimi = "";
						for (int i = 0; i < cimiHex.Length; i += 2)
						{
							byte[] bytes = BitConverter.GetBytes(Convert.ToInt32(cimiHex.Substring(i, 2), 16));
							string chars = Encoding.ASCII.GetString(bytes).ToString();
							cimi += chars.Substring(0, 1);
						}
						string imeiHex = text.Substring(58, 30);
						string imei = "";
						for (int i = 0; i < imeiHex.Length; i += 2)
						{
							byte[] bytes = BitConverter.GetBytes(Convert.ToInt32(imeiHex.Substring(i, 2), 16));
							string chars = Encoding.ASCII.GetString(bytes).ToString();
							imei += chars.Substring(0, 1);
						}
						string meterAddr = "";
						meterAddr = this.getAcceptMeteraddr(text, this.comboBox1.Text.ToString(), this.comboBox3.Text.ToString());
						string message = "";
						if (cimi == "" || cimi == null)
						{
							cimi = "解析为空！";
						}
						if (imei == "" || imei == null)
						{
							imei = "解析为空！";
						}
						string signal = null;
						signal = text.Substring(88, 2);
						if (signal == "99")
						{
							signal = "无网络";
						}
						else if (signal == "FF")
						{
							signal = "未获取到CSQ";
						}
						else
						{
							signal = Convert.ToInt32(text.Substring(88, 2), 16).ToString();
						}
						// The logged address is the raw characters 2 to 17, while the decoded
						// meterAddr is the one used for the grid entry and the old-address box.
						message = "  表地址：" + text.Substring(2, 16) + "\r\n；CIMI：" + cimi + "\r\n；IMEI：" + imei + "\r\n 信号强度：" + signal;
						TypeConvert typeConvert = new TypeConvert();
						DataTable meterTable = typeConvert.GetDgvToTable(this.dgv_MetersInfo);
						this.txt_oldAdress.Text = meterAddr;
						this.CollectAddr.Focus();
						this.CollectAddr.SelectAll();
						if (meterTable.Select(string.Format("IMEI='{0}'", imei.Replace("'", "''"))).Length == 0)
						{
							MeterEntity item = new MeterEntity
							{
								MeterAddr = meterAddr,
								CIMI = cimi,
								IMEI = imei
							};
							this.meterList.Add(item);
							this.dgv_MetersInfo.DataSource = null;
							this.dgv_MetersInfo.DataSource = this.meterList;
							this.SaveMeterInfoNow(meterAddr, imei, cimi);
						}
						Log.Write(this.txtReceived, message, "接收");
						this.timerReceived.Enabled = false;
					}
					return;
				}
				// Any other 25-byte 68 frame, apart from those starting 6851, is decoded as a
				// version reply when its checksum matches. The address shown is the raw bytes 1 to
				// 8.
				if (text.Length == 50 && text.Substring(0, 2) == "68" && text.Substring(0, 4) != "6851" && text.Substring(text.Length - 2, 2) == "16")
				{
					byte checkSum = Verify.GetVerifyFramesSum(TypeConvert.HexStringToByte(text.Substring(0, text.Length - 4)));
					if (checkSum.ToString("X2") == text.Substring(text.Length - 4, 2))
					{
						string versionHex = text.Substring(28, 18);
						string version = "";
						for (int i = 0; i < versionHex.Length; i += 2)
						{
							byte[] bytes = BitConverter.GetBytes(Convert.ToInt32(versionHex.Substring(i, 2), 16));
							string chars = Encoding.ASCII.GetString(bytes).ToString();
							version += chars.Substring(0, 1);
						}
						string meterAddr = text.Substring(2, 16);
						version = "  表地址：" + meterAddr + "；版本号：" + version;
						Log.Write(this.txtReceived, version, "接收");
						this.timerReceived.Enabled = false;
					}
					return;
				}
				if (text.Length == 50 && text.Substring(0, 2) == "68" && text.Substring(18, 10) == "5958575655" && text.Substring(text.Length - 2, 2) == "16")
				{
					byte checkSum = Verify.GetVerifyFramesSum(TypeConvert.HexStringToByte(text.Substring(0, text.Length - 4)));
					if (checkSum.ToString("X2") == text.Substring(text.Length - 4, 2))
					{
						string versionHex = text.Substring(28, 18);
						string version = "";
						for (int i = 0; i < versionHex.Length; i += 2)
						{
							byte[] bytes = BitConverter.GetBytes(Convert.ToInt32(versionHex.Substring(i, 2), 16));
							string chars = Encoding.ASCII.GetString(bytes).ToString();
							version += chars.Substring(0, 1);
						}
						string meterAddr = text.Substring(2, 16);
						version = "  表地址：" + meterAddr + "；版本号：" + version;
						Log.Write(this.txtReceived, version, "接收");
						this.timerReceived.Enabled = false;
					}
					return;
				}
				// In the 68B0 version reply, the version runs from byte 10 to just before the
				// checksum. In a 30-byte frame that is characters 20 to 55, or 18 bytes.
				if (text.Substring(0, 4) == "68B0" && text.Substring(text.Length - 2, 2) == "16")
				{
					byte checkSum = Verify.GetVerifyFramesSum(TypeConvert.HexStringToByte(text.Substring(0, text.Length - 4)));
					if (checkSum.ToString("X2") == text.Substring(text.Length - 4, 2))
					{
						string versionHex = text.Substring(20, text.Length - 24);
						string version = "";
						for (int i = 0; i < versionHex.Length; i += 2)
						{
							byte[] bytes = BitConverter.GetBytes(Convert.ToInt32(versionHex.Substring(i, 2), 16));
							string chars = Encoding.ASCII.GetString(bytes).ToString();
							version += chars.Substring(0, 1);
						}
						string terminalAddr = text.Substring(4, 12);
						version = "  表地址：" + terminalAddr + "；厂商代码：" + text.Substring(16, 4) + "；版本号：" + version;
						Log.Write(this.txtReceived, version, "接收");
						this.timerReceived.Enabled = false;
					}
					return;
				}
				// The 68AE reply holds a fixed 18-byte version starting at byte 11, after the
				// address at bytes 2–7 and the code at bytes 8–9.
				if (text.Substring(0, 4) == "68AE" && text.Substring(text.Length - 2, 2) == "16")
				{
					byte checkSum = Verify.GetVerifyFramesSum(TypeConvert.HexStringToByte(text.Substring(0, text.Length - 4)));
					if (checkSum.ToString("X2") == text.Substring(text.Length - 4, 2))
					{
						string versionHex = text.Substring(22, 36);
						string version = "";
						for (int i = 0; i < versionHex.Length; i += 2)
						{
							byte[] bytes = BitConverter.GetBytes(Convert.ToInt32(versionHex.Substring(i, 2), 16));
							string chars = Encoding.ASCII.GetString(bytes).ToString();
							version += chars.Substring(0, 1);
						}
						string terminalAddr = text.Substring(4, 12);
						version = "  表地址：" + terminalAddr + "；厂商代码：" + text.Substring(16, 4) + "；BC95版本号：" + version;
						Log.Write(this.txtReceived, version, "接收");
						this.timerReceived.Enabled = false;
					}
					return;
				}
				// The 68FD power-on report holds nine version bytes from byte 11. When its
				// checksum fails there is no return, and the text goes on to the tests below.
				if (text.Length == 44 && text.Substring(0, 4) == "68FD" && text.Substring(text.Length - 2, 2) == "16")
				{
					byte checkSum = Verify.GetVerifyFramesSum(TypeConvert.HexStringToByte(text.Substring(0, text.Length - 4)));
					if (checkSum.ToString("X2") == text.Substring(text.Length - 4, 2))
					{
						string versionHex = text.Substring(22, 18);
						string version = "";
						for (int i = 0; i < versionHex.Length; i += 2)
						{
							byte[] bytes = BitConverter.GetBytes(Convert.ToInt32(versionHex.Substring(i, 2), 16));
							string chars = Encoding.ASCII.GetString(bytes).ToString();
							version += chars.Substring(0, 1);
						}
						Log.Write(this.txtReceived, "通讯模块上电返回的数据：终端地址：" + text.Substring(4, 12) + "；厂商代码：" + text.Substring(16, 4) + "\r\n；版本号：" + version, "接收");
						this.timerReceived.Enabled = false;
						return;
					}
				}
				if (text.Substring(0, 4) == "6851" && text.Substring(text.Length - 2, 2) == "16")
				{
					// The body starts at byte 16, and only its first byte, the enable mask, is
					// taken here. After Turn, index 4 enables 485 data, index 3 analog one, index
					// 2 analog two, index 1 switch one and index 0 switch two.
					string switchBits = text.Substring(32, text.Length - 34).Substring(0, 2);
					switchBits = Convert.ToString(Convert.ToInt32(switchBits, 16), 2).PadLeft(8, '0');
					switchBits = this.Turn(switchBits);
					string switch1Text = "";
					string switch2Text = "";
					string analog1Text = "";
					string analog2Text = "";
					string rs485Text = "";
					// pos walks the variable-length body in the order 485 data, analog 1, analog
					// 2, switch 1, switch 2. Each enabled block moves it forward. When 485 is off
					// there is no length byte, so pos drops back to 34.
					int pos = 36;
					if (switchBits.Substring(4, 1) == "1")
					{
						string rs485Len = Convert.ToInt32(text.Substring(34, 2), 16).ToString();
						string rs485Data = text.Substring(36, Convert.ToInt16(rs485Len) * 2);
						rs485Text = "开；485数据：" + rs485Data + "；";
						pos += Convert.ToInt32(text.Substring(34, 2), 16) * 2;
					}
					else
					{
						rs485Text = "关";
						pos -= 2;
					}
					if (switchBits.Substring(3, 1) == "1")
					{
						// Each analog value is three hex bytes, so "0003E8" is logged as 1000.
						analog1Text = "开；模拟量一：" + Convert.ToInt32(text.Substring(pos, 6), 16).ToString();
						pos += 6;
					}
					else
					{
						analog1Text = "关";
					}
					if (switchBits.Substring(2, 1) == "1")
					{
						analog2Text = "开；模拟量二：" + Convert.ToInt32(text.Substring(pos, 6), 16).ToString();
						pos += 6;
					}
					else
					{
						analog2Text = "关";
					}
					if (switchBits.Substring(1, 1) == "1")
					{
						// The switch readings are decimal digits: six integer digits and two
						// fraction digits. Each block is 10 characters long, including its status
						// byte.
						int intPart = Convert.ToInt32(text.Substring(pos, 6));
						int fracPart = Convert.ToInt32(text.Substring(pos + 6, 2));
						switch1Text = "开；双采开关一：" + Convert.ToString(Convert.ToDouble(intPart.ToString() + "." + fracPart.ToString())) + "；";
						string stateBits = text.Substring(pos + 8, 2);
						// The state byte goes from hex to decimal text, then to Int16, then to
						// binary. The net effect is the byte padded to eight bits, so "41" becomes
						// 65 and then "01000001".
						stateBits = Convert.ToInt32(stateBits, 16).ToString();
						stateBits = Convert.ToString(Convert.ToInt16(stateBits), 2).ToString().PadLeft(8, '0');
						string stateText = null;
						// In the state byte, bits 1–0 give the valve (00 open, 01 closed) and bits
						// 3–2 the measurement status. Bit 4 is communication, bit 5 the reed
						// switch, bit 6 low power and bit 7 attack.
						if (stateBits.Substring(6, 2) == "00")
						{
							stateText += "阀门状态：开；";
						}
						else if (stateBits.Substring(6, 2) == "01")
						{
							stateText += "阀门状态：关；";
						}
						if (stateBits.Substring(4, 2) == "00")
						{
							stateText += "测量状态：正常；";
						}
						else if (stateBits.Substring(4, 2) == "01")
						{
							stateText += "测量状态：阀门异常；";
						}
						else if (stateBits.Substring(4, 2) == "10")
						{
							stateText += "测量状态：强光干扰；";
						}
						else if (stateBits.Substring(4, 2) == "11")
						{
							stateText += "测量状态：致命故障；";
						}
						if (stateBits.Substring(3, 1) == "0")
						{
							stateText += "通讯状态：正常；";
						}
						else if (stateBits.Substring(3, 1) == "1")
						{
							stateText += "通讯状态：故障；";
						}
						if (stateBits.Substring(2, 1) == "0")
						{
							stateText += "干簧管状态：正常；";
						}
						else if (stateBits.Substring(2, 1) == "1")
						{
							stateText += "干簧管状态：故障；";
						}
						if (stateBits.Substring(1, 1) == "0")
						{
							stateText += "低电状态：正常；";
						}
						else if (stateBits.Substring(1, 1) == "1")
						{
							stateText += "低电状态：低电；";
						}
						if (stateBits.Substring(0, 1) == "0")
						{
							stateText += "攻击状态：正常";
						}
						else if (stateBits.Substring(0, 1) == "1")
						{
							stateText += "攻击状态：攻击";
						}
						switch1Text += stateText;
						pos += 10;
					}
					else
					{
						switch1Text = "关";
					}
					if (switchBits.Substring(0, 1) == "1")
					{
						int intPart = Convert.ToInt32(text.Substring(pos, 6));
						int fracPart = Convert.ToInt32(text.Substring(pos + 6, 2));
						switch2Text = "开；双采开关二：" + Convert.ToString(Convert.ToDouble(intPart.ToString() + "." + fracPart.ToString())) + "；";
						string stateBits = text.Substring(pos + 8, 2);
						stateBits = Convert.ToInt32(stateBits, 16).ToString();
						stateBits = Convert.ToString(Convert.ToInt16(stateBits), 2).ToString().PadLeft(8, '0');
						string stateText = null;
						if (stateBits.Substring(6, 2) == "00")
						{
							stateText += "阀门状态：开；";
						}
						else if (stateBits.Substring(6, 2) == "01")
						{
							stateText += "阀门状态：关；";
						}
						if (stateBits.Substring(4, 2) == "00")
						{
							stateText += "测量状态：正常；";
						}
						else if (stateBits.Substring(4, 2) == "01")
						{
							stateText += "测量状态：阀门异常；";
						}
						else if (stateBits.Substring(4, 2) == "10")
						{
							stateText += "测量状态：强光干扰；";
						}
						else if (stateBits.Substring(4, 2) == "11")
						{
							stateText += "测量状态：致命故障；";
						}
						if (stateBits.Substring(3, 1) == "0")
						{
							stateText += "通讯状态：正常；";
						}
						else if (stateBits.Substring(3, 1) == "1")
						{
							stateText += "通讯状态：故障；";
						}
						if (stateBits.Substring(2, 1) == "0")
						{
							stateText += "干簧管状态：正常；";
						}
						else if (stateBits.Substring(2, 1) == "1")
						{
							stateText += "干簧管状态：故障；";
						}
						if (stateBits.Substring(1, 1) == "0")
						{
							stateText += "低电状态：正常；";
						}
						else if (stateBits.Substring(1, 1) == "1")
						{
							stateText += "低电状态：低电；";
						}
						if (stateBits.Substring(0, 1) == "0")
						{
							stateText += "攻击状态：正常";
						}
						else if (stateBits.Substring(0, 1) == "1")
						{
							stateText += "攻击状态：攻击";
						}
						switch2Text += stateText;
						pos += 10;
					}
					else
					{
						switch2Text = "关";
					}
					// The 485 length is read again for the summary line. It is "0" when 485 is
					// off, which gives an empty frame text.
					string lenHex = text.Substring(34, 2);
					string rs485Length = switchBits.Substring(4, 1) == "1" ? Convert.ToInt32(lenHex, 16).ToString() : "0";
					string rs485Frame = text.Substring(36, Convert.ToInt16(rs485Length) * 2);
					// The trailing fields are counted from the end of the frame. The signal is the
					// fifth byte from the end, the supply the fourth and the MCU voltage the
					// third, followed by the checksum and the end byte.
					string powerHex = text.Substring(text.Length - 8, 2);
					string power = Convert.ToInt32(powerHex, 16).ToString();
					string signalHex = text.Substring(text.Length - 10, 2);
					string signal = Convert.ToInt32(signalHex, 16).ToString();
					if (Convert.ToInt32(signal) == 255)
					{
						signal = "GPRS无效！";
					}
					else
					{
						// Signal is -(110 - 2n). For example, n = 20 gives -70, and 255 means no
						// valid GPRS reading.
						signal = "-" + (110 - 2 * Convert.ToInt32(signal)) + "dm";
					}
					string switchText = "485数据长度：" + rs485Length + "；\r\n双采开关二：" + switch2Text + "；\r\n双采开关一：" + switch1Text + "；\r\n模拟量二：" + analog2Text + "；\r\n模拟量一：" + analog1Text + "；\r\n485开关：" + rs485Text;
					// The supply voltage is the byte × 0.1; 120 gives 12 V. The MCU voltage is
					// (200 + byte) × 0.01; 0x64 gives 3 V.
					string powerVoltage = (Convert.ToInt32(power) * 0.1).ToString();
					string mcuVoltage = ((200 + Convert.ToInt32(text.Substring(text.Length - 6, 2), 16)) * 0.01).ToString();
					// The device clock is logged as six two-character fields starting at byte 10,
					// year first, exactly as they appear in the frame.
					Log.Write(this.txtReceived, string.Concat(new string[]
					{
						"LoRa返回标准数据：表地址：",
						text.Substring(4, 12),
						"厂商代码：",
						text.Substring(16, 4),
						"\r\n\r\n设备时钟：",
						text.Substring(20, 2),
						"年",
						text.Substring(22, 2),
						"月",
						text.Substring(24, 2),
						"日",
						text.Substring(26, 2),
						"时",
						text.Substring(28, 2),
						"分",
						text.Substring(30, 2),
						"秒\r\n",
						switchText,
						"\r\nGPRS信号强度：",
						signal,
						"\r\n；外部供电电压：",
						powerVoltage,
						"V\r\n；单片机电压：",
						mcuVoltage,
						"V"
					}), "接收");
					this.timerReceived.Enabled = false;
					return;
				}
				// This 36-byte ICCID reply carries 2627 at byte 9 and holds 20 ASCII bytes from
				// byte 14. It is logged only when the checksum matches.
				if (text.Length == 72 && text.Substring(0, 2) == "68" && text.Substring(18, 4) == "2627" && text.Substring(text.Length - 2, 2) == "16")
				{
					byte checkSum = Verify.GetVerifyFramesSum(TypeConvert.HexStringToByte(text.Substring(0, text.Length - 4)));
					if (checkSum.ToString("X2") == text.Substring(text.Length - 4, 2))
					{
						string iccidHex = text.Substring(28, 40);
						string iccid = "";
						for (int i = 0; i < iccidHex.Length; i += 2)
						{
							byte[] bytes = BitConverter.GetBytes(Convert.ToInt32(iccidHex.Substring(i, 2), 16));
							string chars = Encoding.ASCII.GetString(bytes).ToString();
							iccid += chars.Substring(0, 1);
						}
						string meterAddr = text.Substring(2, 16);
						iccid = "  表地址：" + meterAddr + "；ICCID：" + iccid;
						Log.Write(this.txtReceived, iccid, "接收");
						this.timerReceived.Enabled = false;
					}
					return;
				}
				if (text.Length == 94)
				{
					// The 47-byte 689E and 68DF replies hold CIMI as 15 bytes from byte 11 and
					// IMEI as 15 bytes from byte 27. Neither reply has a checksum test.
					if (text.Substring(0, 4) == "689E" && text.Substring(text.Length - 2, 2) == "16")
					{
						string cimiHex = text.Substring(22, 30);
						string imeiHex = text.Substring(54, 30);
						string cimi = "";
						for (int i = 0; i < cimiHex.Length; i += 2)
						{
							byte[] bytes = BitConverter.GetBytes(Convert.ToInt32(cimiHex.Substring(i, 2), 16));
							string chars = Encoding.ASCII.GetString(bytes).ToString();
							cimi += chars.Substring(0, 1);
						}
						string imei = "";
						for (int i = 0; i < imeiHex.Length; i += 2)
						{
							byte[] bytes = BitConverter.GetBytes(Convert.ToInt32(imeiHex.Substring(i, 2), 16));
							string chars = Encoding.ASCII.GetString(bytes).ToString();
							imei += chars.Substring(0, 1);
						}
						if (cimi == "" || cimi == null)
						{
							cimi = "解析为空！";
						}
						if (imei == "" || imei == null)
						{
							imei = "解析为空！";
						}
						Log.Write(this.txtReceived, "表地址：" + text.Substring(4, 12) + "；厂商代码：" + text.Substring(16, 4) + "\r\nCIMI数据：" + cimi + ",；IMEI数据：" + imei, "接收");
						this.timerReceived.Enabled = false;
						return;
					}
					else if (text.Substring(0, 4) == "68DF" && text.Substring(text.Length - 2, 2) == "16")
					{
						string cimiHex = text.Substring(22, 30);
						string imeiHex = text.Substring(54, 30);
						string cimi = "";
						for (int i = 0; i < cimiHex.Length; i += 2)
						{
							byte[] bytes = BitConverter.GetBytes(Convert.ToInt32(cimiHex.Substring(i, 2), 16));
							string chars = Encoding.ASCII.GetString(bytes).ToString();
							cimi += chars.Substring(0, 1);
						}
						string imei = "";
						for (int i = 0; i < imeiHex.Length; i += 2)
						{
							byte[] bytes = BitConverter.GetBytes(Convert.ToInt32(imeiHex.Substring(i, 2), 16));
							string chars = Encoding.ASCII.GetString(bytes).ToString();
							imei += chars.Substring(0, 1);
						}
						Log.Write(this.txtReceived, "表地址：" + text.Substring(4, 12) + "；厂商代码：" + text.Substring(16, 4) + "\r\nCIMI数据：" + cimi + ",；IMEI数据：" + imei, "接收");
						this.timerReceived.Enabled = false;
						return;
					}
				}
				if (text.Length == 32)
				{
					this.MeterErrorCode.Text = "";
					// The 16-byte 68C1 valve-control replies carry 5555 at byte 10 for the open
					// command or AAAA for the close command. The state is at byte 12, and byte 13
					// is the result, where 00 means success and any other value means failure.
					if (text.Substring(0, 4) == "68C1" && text.Substring(20, 4) == "5555" && text.Substring(text.Length - 2, 2) == "16")
					{
						string result = text.Substring(26, 2);
						if (result == "00")
						{
							result = "控阀成功；";
						}
						else
						{
							result = "控阀失败；";
						}
						string stateBits = text.Substring(24, 2);
						stateBits = Convert.ToString(Convert.ToInt32(stateBits, 16), 2).PadLeft(8, '0');
						string stateText = null;
						// The state byte uses the same layout as the switch state in the data
						// reports. The open reply tags valve abnormal, reed switch, low power and
						// attack, and the close reply also tags communication faults.
						if (stateBits.Substring(6, 2) == "00")
						{
							stateText += "阀门状态：开；";
						}
						else if (stateBits.Substring(6, 2) == "01")
						{
							stateText += "阀门状态：关；";
						}
						if (stateBits.Substring(4, 2) == "00")
						{
							stateText += "测量状态：正常；";
						}
						else if (stateBits.Substring(4, 2) == "01")
						{
							stateText += "测量状态：阀门异常；";
							this.MeterErrorCode.Text = this.MeterErrorCode.Text + "+阀门异常";
						}
						else if (stateBits.Substring(4, 2) == "10")
						{
							stateText += "测量状态：强光干扰；";
						}
						else if (stateBits.Substring(4, 2) == "11")
						{
							stateText += "测量状态：致命故障；";
						}
						if (stateBits.Substring(3, 1) == "0")
						{
							stateText += "通讯状态：正常；";
						}
						else if (stateBits.Substring(3, 1) == "1")
						{
							stateText += "通讯状态：故障；";
						}
						if (stateBits.Substring(2, 1) == "0")
						{
							stateText += "干簧管状态：正常；";
						}
						else if (stateBits.Substring(2, 1) == "1")
						{
							stateText += "干簧管状态：故障；";
							this.MeterErrorCode.Text = this.MeterErrorCode.Text + "+干簧管故障";
						}
						if (stateBits.Substring(1, 1) == "0")
						{
							stateText += "低电状态：正常；";
						}
						else if (stateBits.Substring(1, 1) == "1")
						{
							stateText += "低电状态：低电；";
							this.MeterErrorCode.Text = this.MeterErrorCode.Text + "+低电报警";
						}
						if (stateBits.Substring(0, 1) == "0")
						{
							stateText += "攻击状态：正常；";
						}
						else if (stateBits.Substring(0, 1) == "1")
						{
							stateText += "攻击状态：攻击；";
							this.MeterErrorCode.Text = this.MeterErrorCode.Text + "+攻击异常";
						}
						Log.Write(this.txtReceived, string.Concat(new string[]
						{
							"开阀指令：表地址：",
							text.Substring(4, 12),
							"；厂商代码：",
							text.Substring(16, 4),
							"\r\n表状态：",
							stateText,
							"\r\n执行结果",
							result
						}), "接收");
						this.timerReceived.Enabled = false;
						return;
					}
					else if (text.Substring(0, 4) == "68C1" && text.Substring(20, 4) == "AAAA" && text.Substring(text.Length - 2, 2) == "16")
					{
						string result = text.Substring(26, 2);
						if (result == "00")
						{
							result = "控阀成功；";
						}
						else
						{
							result = "控阀失败；";
						}
						this.MeterErrorCode.Text = "";
						string stateBits = text.Substring(24, 2);
						stateBits = Convert.ToString(Convert.ToInt32(stateBits, 16), 2).PadLeft(8, '0');
						string stateText = null;
						if (stateBits.Substring(6, 2) == "00")
						{
							stateText += "阀门状态：开；";
						}
						else if (stateBits.Substring(6, 2) == "01")
						{
							stateText += "阀门状态：关；";
						}
						if (stateBits.Substring(4, 2) == "00")
						{
							stateText += "测量状态：正常；";
						}
						else if (stateBits.Substring(4, 2) == "01")
						{
							stateText += "测量状态：阀门异常；";
							this.MeterErrorCode.Text = this.MeterErrorCode.Text + "+阀门异常";
						}
						else if (stateBits.Substring(4, 2) == "10")
						{
							stateText += "测量状态：强光干扰；";
						}
						else if (stateBits.Substring(4, 2) == "11")
						{
							stateText += "测量状态：致命故障；";
						}
						if (stateBits.Substring(3, 1) == "0")
						{
							stateText += "通讯状态：正常；";
						}
						else if (stateBits.Substring(3, 1) == "1")
						{
							stateText += "通讯状态：故障；";
							this.MeterErrorCode.Text = this.MeterErrorCode.Text + "+通讯故障";
						}
						if (stateBits.Substring(2, 1) == "0")
						{
							stateText += "干簧管状态：正常；";
						}
						else if (stateBits.Substring(2, 1) == "1")
						{
							stateText += "干簧管状态：故障；";
							this.MeterErrorCode.Text = this.MeterErrorCode.Text + "+干簧管故障";
						}
						if (stateBits.Substring(1, 1) == "0")
						{
							stateText += "低电状态：正常；";
						}
						else if (stateBits.Substring(1, 1) == "1")
						{
							stateText += "低电状态：低电；";
							this.MeterErrorCode.Text = this.MeterErrorCode.Text + "+低电报警";
						}
						if (stateBits.Substring(0, 1) == "0")
						{
							stateText += "攻击状态：正常；";
						}
						else if (stateBits.Substring(0, 1) == "1")
						{
							stateText += "攻击状态：攻击；";
							this.MeterErrorCode.Text = this.MeterErrorCode.Text + "+攻击异常";
						}
						Log.Write(this.txtReceived, string.Concat(new string[]
						{
							"关阀指令：表地址：",
							text.Substring(4, 12),
							"；厂商代码：",
							text.Substring(16, 4),
							"\r\n表状态：",
							stateText,
							"\r\n执行结果：",
							result
						}), "接收");
						this.timerReceived.Enabled = false;
						return;
					}
				}
				if (text.Length == 28 && text.Substring(0, 4) == "6898" && text.Substring(text.Length - 2, 2) == "16")
				{
					// In the 6898 reply, byte 10 is the repeat count and byte 11 is the interval
					// in units of 100 ms, so 0x05 gives 500 ms.
					Log.Write(this.txtReceived, string.Concat(new string[]
					{
						"表地址：",
						text.Substring(4, 12),
						"；厂商代码：",
						text.Substring(16, 4),
						"\r\nGPRS重复上传次数为：",
						Convert.ToInt32(text.Substring(20, 2), 16).ToString(),
						"；间隔：",
						(Convert.ToInt32(text.Substring(22, 2), 16) * 100).ToString(),
						"毫秒"
					}), "接收");
					this.timerReceived.Enabled = false;
					return;
				}
				if (text.Length == 72 && text.Substring(0, 4) == "68B1" && text.Substring(text.Length - 2, 2) == "16")
				{
					// In the 68B1 backup summary, three-byte counts sit at bytes 10, 13 and 16,
					// the two six-byte times at bytes 19 and 25, and the pending index at byte 31.
					Log.Write(this.txtReceived, string.Concat(new string[]
					{
						"\r\n查询备份信息记录条数：",
						Convert.ToInt32(text.Substring(20, 6), 16).ToString(),
						",\r\n空余条数：",
						Convert.ToInt32(text.Substring(26, 6), 16).ToString(),
						",\r\n末次记录索引号：",
						Convert.ToInt32(text.Substring(32, 6), 16).ToString(),
						",\r\n首次记录日期时间：",
						text.Substring(38, 2),
						"年",
						text.Substring(40, 2),
						"月",
						text.Substring(42, 2),
						"日",
						text.Substring(44, 2),
						"时",
						text.Substring(46, 2),
						"分",
						text.Substring(48, 2),
						"秒,\r\n末次记录日期时间：",
						text.Substring(50, 2),
						"年",
						text.Substring(52, 2),
						"月",
						text.Substring(54, 2),
						"日",
						text.Substring(56, 2),
						"时",
						text.Substring(58, 2),
						"分",
						text.Substring(60, 2),
						"秒,\r\n待上传索引号：",
						Convert.ToInt32(text.Substring(62, 6), 16).ToString()
					}), "接收");
					this.timerReceived.Enabled = false;
					return;
				}
				if (text.Substring(0, 4) == "68B2" && text.Substring(text.Length - 2, 2) == "16")
				{
					// The long and short record layouts are decoded the same way. They differ only
					// in log line breaks and in whether switch 1 faults are added to the error
					// field.
					if (text.Length > 140)
					{
						// The 68B2 record has a three-byte index at byte 10, the time at byte 24
						// and the mask at byte 30, with the body from byte 31. The walk is the
						// same as in the 6851 report, but the analog values are logged as raw hex
						// text.
						string switchBits = text.Substring(60, 2);
						switchBits = Convert.ToString(Convert.ToInt32(switchBits, 16), 2).PadLeft(8, '0');
						switchBits = this.Turn(switchBits);
						string switch1Text = "";
						string switch2Text = "";
						string analog1Text = "";
						string analog2Text = "";
						string rs485Text = "";
						int pos = 62;
						if (switchBits.Substring(4, 1) == "1")
						{
							string rs485Len = Convert.ToInt32(text.Substring(62, 2), 16).ToString();
							string rs485Data = text.Substring(64, Convert.ToInt16(rs485Len) * 2);
							rs485Text = "开；485数据：" + rs485Data + "；";
							pos += Convert.ToInt32(text.Substring(62, 2), 16) * 2;
						}
						else
						{
							rs485Text = "关";
							pos -= 2;
						}
						if (switchBits.Substring(3, 1) == "1")
						{
							analog1Text = "开；模拟量一：" + text.Substring(pos, 6);
							pos += 6;
						}
						else
						{
							analog1Text = "关";
						}
						if (switchBits.Substring(2, 1) == "1")
						{
							analog2Text = "开；模拟量二：" + text.Substring(pos, 6);
							pos += 6;
						}
						else
						{
							analog2Text = "关";
						}
						if (switchBits.Substring(1, 1) == "1")
						{
							int intPart = Convert.ToInt32(text.Substring(pos, 6));
							int fracPart = Convert.ToInt32(text.Substring(pos + 6, 2));
							switch1Text = "开；双采开关一：" + Convert.ToString(Convert.ToDouble(intPart.ToString() + "." + fracPart.ToString())) + "；";
							string stateBits = text.Substring(pos + 8, 2);
							stateBits = Convert.ToInt32(stateBits, 16).ToString();
							stateBits = Convert.ToString(Convert.ToInt16(stateBits), 2).ToString().PadLeft(8, '0');
							string stateText = null;
							// In the long layout, the error field is cleared and filled only when
							// switch one is present.
							this.MeterErrorCode.Text = "";
							if (stateBits.Substring(6, 2) == "00")
							{
								stateText += "阀门状态：开；";
							}
							else if (stateBits.Substring(6, 2) == "01")
							{
								stateText += "阀门状态：关；";
							}
							if (stateBits.Substring(4, 2) == "00")
							{
								stateText += "测量状态：正常；";
							}
							else if (stateBits.Substring(4, 2) == "01")
							{
								stateText += "测量状态：阀门异常；";
								this.MeterErrorCode.Text = this.MeterErrorCode.Text + "+阀门异常";
							}
							else if (stateBits.Substring(4, 2) == "10")
							{
								stateText += "测量状态：强光干扰；";
							}
							else if (stateBits.Substring(4, 2) == "11")
							{
								stateText += "测量状态：致命故障；";
							}
							if (stateBits.Substring(3, 1) == "0")
							{
								stateText += "通讯状态：正常；";
							}
							else if (stateBits.Substring(3, 1) == "1")
							{
								stateText += "通讯状态：故障；";
							}
							if (stateBits.Substring(2, 1) == "0")
							{
								stateText += "干簧管状态：正常；";
							}
							else if (stateBits.Substring(2, 1) == "1")
							{
								stateText += "干簧管状态：故障；";
								this.MeterErrorCode.Text = this.MeterErrorCode.Text + "+干簧管故障";
							}
							if (stateBits.Substring(1, 1) == "0")
							{
								stateText += "低电状态：正常；";
							}
							else if (stateBits.Substring(1, 1) == "1")
							{
								stateText += "低电状态：低电；";
								this.MeterErrorCode.Text = this.MeterErrorCode.Text + "+低电报警";
							}
							if (stateBits.Substring(0, 1) == "0")
							{
								stateText += "攻击状态：正常；";
							}
							else if (stateBits.Substring(0, 1) == "1")
							{
								stateText += "攻击状态：攻击；";
								this.MeterErrorCode.Text = this.MeterErrorCode.Text + "+攻击异常";
							}
							switch1Text += stateText;
							pos += 10;
						}
						else
						{
							switch1Text = "关";
						}
						if (switchBits.Substring(0, 1) == "1")
						{
							int intPart = Convert.ToInt32(text.Substring(pos, 6));
							int fracPart = Convert.ToInt32(text.Substring(pos + 6, 2));
							switch2Text = "开；双采开关二：" + Convert.ToString(Convert.ToDouble(intPart.ToString() + "." + fracPart.ToString()));
							string stateBits = text.Substring(pos + 8, 2);
							stateBits = Convert.ToInt32(stateBits, 16).ToString();
							stateBits = Convert.ToString(Convert.ToInt16(stateBits), 2).ToString().PadLeft(8, '0');
							string stateText = null;
							if (stateBits.Substring(6, 2) == "00")
							{
								stateText += "阀门状态：开；";
							}
							else if (stateBits.Substring(6, 2) == "01")
							{
								stateText += "阀门状态：关；";
							}
							if (stateBits.Substring(4, 2) == "00")
							{
								stateText += "测量状态：正常；";
							}
							else if (stateBits.Substring(4, 2) == "01")
							{
								stateText += "测量状态：阀门异常；";
							}
							else if (stateBits.Substring(4, 2) == "10")
							{
								stateText += "测量状态：强光干扰；";
							}
							else if (stateBits.Substring(4, 2) == "11")
							{
								stateText += "测量状态：致命故障；";
							}
							if (stateBits.Substring(3, 1) == "0")
							{
								stateText += "通讯状态：正常；";
							}
							else if (stateBits.Substring(3, 1) == "1")
							{
								stateText += "通讯状态：故障；";
							}
							if (stateBits.Substring(2, 1) == "0")
							{
								stateText += "干簧管状态：正常；";
							}
							else if (stateBits.Substring(2, 1) == "1")
							{
								stateText += "干簧管状态：故障；";
							}
							if (stateBits.Substring(1, 1) == "0")
							{
								stateText += "低电状态：正常；";
							}
							else if (stateBits.Substring(1, 1) == "1")
							{
								stateText += "低电状态：低电；";
							}
							if (stateBits.Substring(0, 1) == "0")
							{
								stateText += "攻击状态：正常；";
							}
							else if (stateBits.Substring(0, 1) == "1")
							{
								stateText += "攻击状态：攻击；";
							}
							switch2Text += stateText;
							pos += 10;
						}
						else
						{
							switch2Text = "关";
						}
						string switchText = " 双采开关二：" + switch2Text + "； 双采开关一：" + switch1Text + "； 模拟量二：" + analog2Text + "； 模拟量一：" + analog1Text + "； 485开关：" + rs485Text;
						string terminalAddr = text.Substring(4, 12);
						string areaCode = text.Substring(16, 4);
						// Signal, supply voltage and MCU voltage follow directly after the last
						// enabled block, so their position depends on pos.
						string power = Convert.ToInt32(text.Substring(pos + 2, 2), 16).ToString();
						string signal = Convert.ToInt32(text.Substring(pos, 2), 16).ToString();
						// A signal byte of 0 is shown as -110dbm. Any other value is shown as its
						// plain decimal number.
						if (Convert.ToInt32(signal) == 0)
						{
							signal = "-110dbm";
						}
						string powerVoltage = (Convert.ToInt32(power) * 0.1).ToString();
						string mcuVoltage = ((200 + Convert.ToInt32(text.Substring(pos + 4, 2), 16)) * 0.01).ToString();
						Log.Write(this.txtReceived, string.Concat(new string[]
						{
							"读取数据：表地址",
							terminalAddr,
							"；\r\n区域码",
							areaCode,
							"；\r\n索引号：",
							Convert.ToInt32(text.Substring(20, 6), 16).ToString(),
							"；\r\n时间",
							text.Substring(48, 2),
							"年",
							text.Substring(50, 2),
							"月",
							text.Substring(52, 2),
							"日",
							text.Substring(54, 2),
							"时",
							text.Substring(56, 2),
							"分",
							text.Substring(58, 2),
							"秒；\r\n数据开关：",
							switchText,
							"；\r\nGPRS信号强度：",
							signal,
							"；\r\n外部供电电压：",
							powerVoltage,
							"V；\r\n单片机电压：",
							mcuVoltage,
							"V"
						}), "接收");
						this.timerReceived.Enabled = false;
					}
					else
					{
						string switchBits = text.Substring(60, 2);
						switchBits = Convert.ToString(Convert.ToInt32(switchBits, 16), 2).PadLeft(8, '0');
						switchBits = this.Turn(switchBits);
						string switch1Text = "";
						string switch2Text = "";
						string analog1Text = "";
						string analog2Text = "";
						string rs485Text = "";
						int pos = 62;
						if (switchBits.Substring(4, 1) == "1")
						{
							string rs485Len = Convert.ToInt32(text.Substring(62, 2), 16).ToString();
							string rs485Data = text.Substring(64, Convert.ToInt16(rs485Len) * 2);
							rs485Text = "开；485数据：" + rs485Data + "；";
							pos += Convert.ToInt32(text.Substring(62, 2), 16) * 2;
						}
						else
						{
							rs485Text = "关";
							pos -= 2;
						}
						if (switchBits.Substring(3, 1) == "1")
						{
							analog1Text = "开；模拟量一：" + text.Substring(pos, 6);
							pos += 6;
						}
						else
						{
							analog1Text = "关";
						}
						if (switchBits.Substring(2, 1) == "1")
						{
							analog2Text = "开；模拟量二：" + text.Substring(pos, 6);
							pos += 6;
						}
						else
						{
							analog2Text = "关";
						}
						if (switchBits.Substring(1, 1) == "1")
						{
							int intPart = Convert.ToInt32(text.Substring(pos, 6));
							int fracPart = Convert.ToInt32(text.Substring(pos + 6, 2));
							switch1Text = "开；双采开关一：" + Convert.ToString(Convert.ToDouble(intPart.ToString() + "." + fracPart.ToString())) + "；";
							string stateBits = text.Substring(pos + 8, 2);
							stateBits = Convert.ToInt32(stateBits, 16).ToString();
							stateBits = Convert.ToString(Convert.ToInt16(stateBits), 2).ToString().PadLeft(8, '0');
							string stateText = null;
							if (stateBits.Substring(6, 2) == "00")
							{
								stateText += "阀门状态：开；";
							}
							else if (stateBits.Substring(6, 2) == "01")
							{
								stateText += "阀门状态：关；";
							}
							if (stateBits.Substring(4, 2) == "00")
							{
								stateText += "测量状态：正常；";
							}
							else if (stateBits.Substring(4, 2) == "01")
							{
								stateText += "测量状态：阀门异常；";
							}
							else if (stateBits.Substring(4, 2) == "10")
							{
								stateText += "测量状态：强光干扰；";
							}
							else if (stateBits.Substring(4, 2) == "11")
							{
								stateText += "测量状态：致命故障；";
							}
							if (stateBits.Substring(3, 1) == "0")
							{
								stateText += "通讯状态：正常；";
							}
							else if (stateBits.Substring(3, 1) == "1")
							{
								stateText += "通讯状态：故障；";
							}
							if (stateBits.Substring(2, 1) == "0")
							{
								stateText += "干簧管状态：正常；";
							}
							else if (stateBits.Substring(2, 1) == "1")
							{
								stateText += "干簧管状态：故障；";
							}
							if (stateBits.Substring(1, 1) == "0")
							{
								stateText += "低电状态：正常；";
							}
							else if (stateBits.Substring(1, 1) == "1")
							{
								stateText += "低电状态：低电；";
							}
							if (stateBits.Substring(0, 1) == "0")
							{
								stateText += "攻击状态：正常；";
							}
							else if (stateBits.Substring(0, 1) == "1")
							{
								stateText += "攻击状态：攻击；";
							}
							switch1Text += stateText;
							pos += 10;
						}
						else
						{
							switch1Text = "关";
						}
						if (switchBits.Substring(0, 1) == "1")
						{
							int intPart = Convert.ToInt32(text.Substring(pos, 6));
							int fracPart = Convert.ToInt32(text.Substring(pos + 6, 2));
							switch2Text = "开；双采开关二：" + Convert.ToString(Convert.ToDouble(intPart.ToString() + "." + fracPart.ToString()));
							string stateBits = text.Substring(pos + 8, 2);
							stateBits = Convert.ToInt32(stateBits, 16).ToString();
							stateBits = Convert.ToString(Convert.ToInt16(stateBits), 2).ToString().PadLeft(8, '0');
							string stateText = null;
							if (stateBits.Substring(6, 2) == "00")
							{
								stateText += "阀门状态：开；";
							}
							else if (stateBits.Substring(6, 2) == "01")
							{
								stateText += "阀门状态：关；";
							}
							if (stateBits.Substring(4, 2) == "00")
							{
								stateText += "测量状态：正常；";
							}
							else if (stateBits.Substring(4, 2) == "01")
							{
								stateText += "测量状态：阀门异常；";
							}
							else if (stateBits.Substring(4, 2) == "10")
							{
								stateText += "测量状态：强光干扰；";
							}
							else if (stateBits.Substring(4, 2) == "11")
							{
								stateText += "测量状态：致命故障；";
							}
							if (stateBits.Substring(3, 1) == "0")
							{
								stateText += "通讯状态：正常；";
							}
							else if (stateBits.Substring(3, 1) == "1")
							{
								stateText += "通讯状态：故障；";
							}
							if (stateBits.Substring(2, 1) == "0")
							{
								stateText += "干簧管状态：正常；";
							}
							else if (stateBits.Substring(2, 1) == "1")
							{
								stateText += "干簧管状态：故障；";
							}
							if (stateBits.Substring(1, 1) == "0")
							{
								stateText += "低电状态：正常；";
							}
							else if (stateBits.Substring(1, 1) == "1")
							{
								stateText += "低电状态：低电；";
							}
							if (stateBits.Substring(0, 1) == "0")
							{
								stateText += "攻击状态：正常；";
							}
							else if (stateBits.Substring(0, 1) == "1")
							{
								stateText += "攻击状态：攻击；";
							}
							switch2Text += stateText;
							pos += 10;
						}
						else
						{
							switch2Text = "关";
						}
						string switchText = " 双采开关二：" + switch2Text + "； 双采开关一：" + switch1Text + "； 模拟量二：" + analog2Text + "； 模拟量一：" + analog1Text + "； 485开关：" + rs485Text;
						string terminalAddr = text.Substring(4, 12);
						string areaCode = text.Substring(16, 4);
						string power = Convert.ToInt32(text.Substring(pos + 2, 2), 16).ToString();
						string signal = Convert.ToInt32(text.Substring(pos, 2), 16).ToString();
						if (Convert.ToInt32(signal) == 0)
						{
							signal = "-110dbm";
						}
						string powerVoltage = (Convert.ToInt32(power) * 0.1).ToString();
						string mcuVoltage = ((200 + Convert.ToInt32(text.Substring(pos + 4, 2), 16)) * 0.01).ToString();
						Log.Write(this.txtReceived, string.Concat(new string[]
						{
							"读取数据：表地址",
							terminalAddr,
							"；区域码",
							areaCode,
							"；\r\n索引号：",
							Convert.ToInt32(text.Substring(20, 6), 16).ToString(),
							"；\r\n时间",
							text.Substring(48, 2),
							"年",
							text.Substring(50, 2),
							"月",
							text.Substring(52, 2),
							"日",
							text.Substring(54, 2),
							"时",
							text.Substring(56, 2),
							"分",
							text.Substring(58, 2),
							"秒；\r\n数据开关：",
							switchText,
							"；\r\nGPRS信号强度：",
							signal,
							"；\r\n外部供电电压：",
							powerVoltage,
							"V；\r\n单片机电压：",
							mcuVoltage,
							"V"
						}), "接收");
						this.timerReceived.Enabled = false;
					}
					return;
				}
				if (text.Length == 38 && text.Substring(0, 4) == "6891" && text.Substring(text.Length - 2, 2) == "16")
				{
					// In the 19-byte 6891 reply, the address parts are bytes 10–13 and the port is
					// logged as raw hex characters. Byte 16 gives the SIM source: 88 means
					// external and any other value means internal.
					int ip1 = Convert.ToInt16(text.Substring(20, 2), 16);
					int ip2 = Convert.ToInt16(text.Substring(22, 2), 16);
					int ip3 = Convert.ToInt16(text.Substring(24, 2), 16);
					int ip4 = Convert.ToInt16(text.Substring(26, 2), 16);
					string port = text.Substring(28, 4);
					string simSource = text.Substring(32, 2);
					if (simSource == "88")
					{
						simSource = "外置SIM";
					}
					else
					{
						simSource = "内置SIM";
					}
					Log.Write(this.txtReceived, string.Concat(new string[]
					{
						"设置终端IP与端口成功！\r\nIP地址与端口：",
						ip1.ToString(),
						".",
						ip2.ToString(),
						".",
						ip3.ToString(),
						".",
						ip4.ToString(),
						" ",
						port,
						"\r\n SIM卡源：",
						simSource
					}), "接收");
					this.timerReceived.Enabled = false;
					return;
				}
				if (text.Substring(0, 4) == "6899" && text.Substring(0, 4) == "6899" && text.Substring(text.Length - 2, 2) == "16")
				{
					// The longer 6899 readout holds the IP, port and SIM at bytes 10–16 and six
					// config bytes from 17. Then come the bases from 23, the alarms from 31, a
					// seven-byte clock from 39, the retry settings at 46, five serial bytes from
					// 48 and the downlink frame from 53.
					Log.Write(this.txtReceived, "终端地址：" + text.Substring(4, 12) + " 厂商代码：" + text.Substring(16, 4), "接收");
					int ip1 = Convert.ToInt16(text.Substring(20, 2), 16);
					int ip2 = Convert.ToInt16(text.Substring(22, 2), 16);
					int ip3 = Convert.ToInt16(text.Substring(24, 2), 16);
					int ip4 = Convert.ToInt16(text.Substring(26, 2), 16);
					string port = text.Substring(28, 4);
					string simSource = text.Substring(32, 2);
					if (simSource == "88")
					{
						simSource = "外置SIM";
					}
					else
					{
						simSource = "内置SIM";
					}
					Log.Write(this.txtReceived, string.Concat(new string[]
					{
						"终端IP与端口：",
						ip1.ToString(),
						".",
						ip2.ToString(),
						".",
						ip3.ToString(),
						".",
						ip4.ToString(),
						" ",
						port,
						" SIM卡源：",
						simSource
					}), "接收");
					string config = text.Substring(34, 12);
					string switchBits = config.Substring(0, 2);
					switchBits = Convert.ToString(Convert.ToInt32(switchBits, 16), 2).PadLeft(8, '0');
					switchBits = this.Turn(switchBits);
					string switch1 = "";
					string switch2 = "";
					string analog1 = "";
					string analog2 = "";
					string rs485 = "";
					if (switchBits.Substring(0, 1) == "1")
					{
						switch2 = "开";
					}
					else
					{
						switch2 = "关";
					}
					if (switchBits.Substring(1, 1) == "1")
					{
						switch1 = "开";
					}
					else
					{
						switch1 = "关";
					}
					if (switchBits.Substring(2, 1) == "1")
					{
						analog2 = "开";
					}
					else
					{
						analog2 = "关";
					}
					if (switchBits.Substring(3, 1) == "1")
					{
						analog1 = "开";
					}
					else
					{
						analog1 = "关";
					}
					if (switchBits.Substring(4, 1) == "1")
					{
						rs485 = "开";
					}
					else
					{
						rs485 = "关";
					}
					string rs485Period = null;
					// Config byte 2 is the supply period in minutes, and config byte 3 holds the
					// supply control bits.
					int powerPeriod = Convert.ToInt32(config.Substring(4, 2), 16);
					string powerControl = Convert.ToString(Convert.ToInt32(config.Substring(6, 2), 16), 2);
					if (powerControl.Substring(0, 1) == "1")
					{
						// The delay is the last four bits times 10 ms. For example, 0x85 is
						// "10000101", whose last four bits "0101" give 5, which is 50 ms.
						string delayBits = powerControl.Substring(4, 4);
						powerControl = "启用；延时" + (Convert.ToInt64(delayBits, 2) * 10L).ToString() + "ms";
					}
					else
					{
						powerControl = "未启用";
					}
					string uploadPeriod = null;
					string configText = "  双采开关二：" + switch2 + "； 双采开关一：" + switch1 + "； 模拟量二：" + analog2 + "； 模拟量一：" + analog1 + "； 485开关：" + rs485 + "； 485周期：" + rs485Period + "； 供电周期：" + powerPeriod.ToString() + "分钟充电8S；外部供电控制：" + powerControl + "； 上传周期：" + uploadPeriod;
					Log.Write(this.txtReceived, configText, "接收");
					string baseHex = text.Substring(46, 16);
					string base1 = baseHex.Substring(0, 8);
					string base2 = baseHex.Substring(8, 8);
					// Each base is eight digits. The first six are the integer part and the last
					// digit is the single decimal, while the seventh digit is not read. For
					// example, "00012345" gives 123.5.
					int base1Int = Convert.ToInt32(base1.Substring(0, 6));
					int base1Frac = Convert.ToInt32(base1.Substring(base1.Length - 1, 1));
					int base2Int = Convert.ToInt32(base2.Substring(0, 6));
					int base2Frac = Convert.ToInt32(base2.Substring(base2.Length - 1, 1));
					string baseText = "双采表底数一：" + Convert.ToString(Convert.ToDouble(base1Int.ToString() + "." + base1Frac.ToString())) + " ；双采表底数二：" + Convert.ToString(Convert.ToDouble(base2Int.ToString() + "." + base2Frac.ToString()));
					Log.Write(this.txtReceived, baseText, "接收");
					string alarmHex = text.Substring(62, 16);
					// The four alarm limits are two-byte hex values, first the upper and lower
					// limits of channel one, then those of channel two.
					int upper1 = Convert.ToInt32(alarmHex.Substring(0, 4), 16);
					int lower1 = Convert.ToInt32(alarmHex.Substring(4, 4), 16);
					int upper2 = Convert.ToInt32(alarmHex.Substring(8, 4), 16);
					int lower2 = Convert.ToInt32(alarmHex.Substring(12, 4), 16);
					string alarmText = "通道一报警上限：" + upper1.ToString() + " ；通道一报警下限：" + lower1.ToString() + " ；通道二报警上限：" + upper2.ToString() + " ；通道二报警下限：" + lower2.ToString();
					Log.Write(this.txtReceived, alarmText, "接收");
					string clockHex = text.Substring(78, 14);
					string timeSource = clockHex.Substring(0, 2);
					string year = clockHex.Substring(2, 2);
					string month = clockHex.Substring(4, 2);
					string day = clockHex.Substring(6, 2);
					string hour = clockHex.Substring(8, 2);
					string minute = clockHex.Substring(10, 2);
					string second = clockHex.Substring(12, 2);
					// A time source of 05 is shown as automatic GPRS time, 08 as a clock set by
					// hand, and any other value as undefined.
					if (timeSource == "05")
					{
						timeSource = "GPRS自动校时";
					}
					else if (timeSource == "08")
					{
						timeSource = "设定时钟";
					}
					else
					{
						timeSource = "未定义";
					}
					string clockText = string.Concat(new string[]
					{
						"终端时间：",
						year,
						"年",
						month,
						"月",
						day,
						"日 ",
						hour,
						"时",
						minute,
						"分",
						second,
						"秒 ；时间源：",
						timeSource
					});
					Log.Write(this.txtReceived, clockText, "接收");
					string retryHex = text.Substring(92, 4);
					int retryCount = Convert.ToInt32(retryHex.Substring(0, 2), 16);
					int retryDelay = Convert.ToInt32(retryHex.Substring(2, 2), 16);
					string retryText = string.Concat(new string[]
					{
						"GPRS重复上传次数：",
						retryCount.ToString(),
						" ；等待延时：",
						(retryDelay * 100).ToString(),
						"ms"
					});
					Log.Write(this.txtReceived, retryText, "接收");
					string serialHex = text.Substring(96, 10);
					// The baud rate code is multiplied by 600. For example, 4 gives 2400.
					int rs485Baud = Convert.ToInt32(serialHex.Substring(0, 2), 16) * 600;
					string parityBits = Convert.ToString(Convert.ToInt32(serialHex.Substring(2, 2), 16), 2).PadLeft(8, '0');
					string parity = "";
					if (parityBits.Substring(0, 2) == "00")
					{
						parity = "无校验";
					}
					if (parityBits.Substring(0, 2) == "01")
					{
						parity = "奇校验";
					}
					if (parityBits.Substring(0, 2) == "10")
					{
						parity = "偶校验";
					}
					// The top two bits of this byte select parity, and the low six bits hold the
					// repeat count, from 0 to 63.
					int repeatCount = Convert.ToInt32(parityBits.Substring(2, 6), 2);
					// The wait time is counted in units of 8 ms. For example, 0x19 = 25 gives 200
					// ms.
					int waitTime = Convert.ToInt32(serialHex.Substring(4, 2), 16) * 8;
					int expectLength = Convert.ToInt32(serialHex.Substring(6, 2), 16);
					int downLength = Convert.ToInt32(serialHex.Substring(8, 2), 16);
					// The length of the downlink frame comes from the frame itself. A length
					// larger than the remaining text throws.
					string downFrame = text.Substring(106, downLength * 2);
					string serialText = string.Concat(new string[]
					{
						"波特率：",
						rs485Baud.ToString(),
						" ；奇偶校验：",
						parity,
						"\r\n重复次数：",
						repeatCount.ToString(),
						" ；数据等待时间：",
						waitTime.ToString(),
						"ms\r\n 期待数据长度：",
						expectLength.ToString(),
						" ；下行数据长度：",
						downLength.ToString(),
						"\r\n 数据帧：",
						downFrame
					});
					Log.Write(this.txtReceived, serialText, "接收");
					this.timerReceived.Enabled = false;
					return;
				}
				if (text.Substring(0, 2) == "68" && text.Substring(18, 10) == "E0E1E2E3E4" && text.Substring(text.Length - 2, 2) == "16")
				{
					int count = Convert.ToInt32(text.Substring(28, 2), 16);
					string history = "\r\n";
					for (int i = 0; i < count; i++)
					{
						// Each record is 20 characters: 12 characters of time followed by an
						// 8-digit hex reading in hundredths.
						string record = text.Substring(30 + 20 * i, 20);
						history = history + "数据" + (i + 1).ToString() + " 时间：" + this.ConvertDateTime(record.Substring(0, 12)) + "  ";
						decimal reading = Convert.ToInt32(record.Substring(12, 8), 16);
						history = history + "表读数：" + Math.Round(reading / new decimal(100), 2);
						history += "\r\n";
					}
					Log.Write(this.txtReceived, "表地址：" + text.Substring(2, 16) + " " + history, "接收");
					this.timerReceived.Enabled = false;
					return;
				}
				if (text.Substring(0, 2) == "68" && text.Substring(18, 10) == "F0F1F2F3F4" && text.Substring(text.Length - 2, 2) == "16")
				{
					// The parameter readout takes every field at a fixed offset. The data length
					// is two bytes at byte 23, the server text is 15 bytes at byte 60 with its
					// port at byte 75, the APN is 32 bytes at byte 78, and the SN is 16 bytes at
					// byte 121. One byte between most consecutive fields is not read.
					string dataLength = Convert.ToInt32(text.Substring(46, 4), 16).ToString();
					string paramText = "\r\n";
					string overFlow = text.Substring(52, 8);
					overFlow = Convert.ToInt32(overFlow, 16).ToString();
					paramText = paramText + "参数0   过流告警阀值 " + overFlow + " L/h \r\n";
					string overFlowTime = text.Substring(62, 2);
					overFlowTime = Convert.ToInt32(overFlowTime, 16).ToString();
					paramText = paramText + "参数1   持续过流告警时间 " + overFlowTime + " 分钟 \r\n";
					string reverseFlow = text.Substring(66, 8);
					reverseFlow = Convert.ToInt32(reverseFlow, 16).ToString();
					paramText = paramText + "参数2   反流告警阀值 " + reverseFlow + " L/h \r\n";
					string reverseFlowTime = text.Substring(76, 2);
					reverseFlowTime = Convert.ToInt32(reverseFlowTime, 16).ToString();
					paramText = paramText + "参数3   持续反流告警时间 " + reverseFlowTime + " 分钟 \r\n";
					string voltageAlarm = text.Substring(80, 2);
					// The voltage threshold is in tenths of a volt. For example, 0x24 = 36 gives
					// 3.6.
					voltageAlarm = Math.Round(Convert.ToInt32(voltageAlarm, 16) / new decimal(10), 2).ToString();
					paramText = paramText + "参数4   电压告警阀值 " + voltageAlarm + " V \r\n";
					string alarmId = text.Substring(84, 4);
					alarmId = Convert.ToInt32(alarmId, 16).ToString();
					paramText = paramText + "参数5   即时告警ID " + alarmId + "\r\n";
					string server = "";
					server = this.ConvertAscill(text.Substring(120, 30));
					string serverPort = Convert.ToInt32(text.Substring(150, 4), 16).ToString();
					server = "IP " + server + " 端口 " + serverPort;
					paramText = paramText + "参数6   服务器地址 " + server + "\r\n";
					string apn = text.Substring(156, 64);
					apn = this.ConvertAscill(apn);
					paramText = paramText + "参数7   APN信息 " + apn + "\r\n";
					string reconnectCount = text.Substring(222, 2);
					reconnectCount = Convert.ToInt32(reconnectCount, 16).ToString();
					paramText = paramText + "参数8   上报重连次数 " + reconnectCount + " 次\r\n";
					string reconnectPeriod = text.Substring(226, 2);
					reconnectPeriod = Convert.ToInt32(reconnectPeriod, 16).ToString();
					paramText = paramText + "参数9   上报重连周期 " + reconnectPeriod + " 分钟\r\n";
					string meterSwitch = text.Substring(230, 2);
					meterSwitch = Convert.ToInt32(meterSwitch, 16).ToString();
					// The on and off settings show enabled only for the value 1. Any other value
					// is shown as disabled.
					meterSwitch = ((meterSwitch == "1") ? "启用" : "停用");
					paramText = paramText + "参数10  水表启停设置 " + meterSwitch + "\r\n";
					string manualReport = text.Substring(234, 2);
					manualReport = Convert.ToInt32(manualReport, 16).ToString();
					manualReport = ((manualReport == "1") ? "启用" : "停用");
					paramText = paramText + "参数11  手动触发上报 " + manualReport + "\r\n";
					string manualGps = text.Substring(238, 2);
					manualGps = Convert.ToInt32(manualGps, 16).ToString();
					manualGps = ((manualGps == "1") ? "启用" : "停用");
					paramText = paramText + "参数12  手动触发GPS " + manualGps + "\r\n";
					string sn = text.Substring(242, 32);
					sn = this.ConvertAscill(sn);
					paramText = paramText + "参数13  SN " + sn + "\r\n";
					string meterBase = text.Substring(276, 8);
					meterBase = Convert.ToInt32(meterBase, 16).ToString();
					paramText = paramText + "参数14  水表底数 " + meterBase + " L\r\n";
					string pulse = text.Substring(286, 2);
					pulse = Convert.ToInt32(pulse, 16).ToString();
					paramText = paramText + "参数15  脉冲当量 " + pulse + " L\r\n";
					string wheelCount = text.Substring(290, 2);
					wheelCount = Convert.ToInt32(wheelCount, 16).ToString();
					paramText = paramText + "参数16  基表字轮数 " + wheelCount + "\r\n";
					string discrete = text.Substring(294, 26);
					// The discrete window is two six-byte times followed by one length byte, and
					// each time is formatted by ConvertDateTime.
					discrete = "上报周期离散开始时间 " + this.ConvertDateTime(discrete.Substring(0, 12)) + "\r\n上报周期离散结束时间 " + this.ConvertDateTime(discrete.Substring(12, 12)) + " 估长 " + Convert.ToInt32(discrete.Substring(24, 2), 16).ToString();
					paramText = paramText + discrete + "\r\n";
					string reportInterval = text.Substring(322, 2);
					reportInterval = Convert.ToInt32(reportInterval, 16).ToString();
					paramText = paramText + "参数18  上报周期间隔 " + reportInterval + " 小时\r\n";
					string sampleInterval = text.Substring(326, 2);
					// The sample interval is stored in 30-minute steps. For example, 4 gives 120,
					// which ConvertHour then formats.
					sampleInterval = (Convert.ToInt32(sampleInterval, 16) * 30).ToString();
					paramText = paramText + "参数19  周期数据采样间隔 " + this.ConvertHour(sampleInterval) + " \r\n";
					string denseStart = text.Substring(330, 2);
					denseStart = Convert.ToInt32(denseStart, 16).ToString();
					paramText = paramText + "参数20  密集采集起始时间点 " + denseStart + "\r\n";
					string denseInterval = text.Substring(334, 2);
					denseInterval = Convert.ToInt32(denseInterval, 16).ToString();
					paramText = paramText + "参数21  密集采样间隔 " + denseInterval + " 分钟\r\n";
					string denseHours = text.Substring(338, 2);
					denseHours = Convert.ToInt32(denseHours, 16).ToString();
					paramText = paramText + "参数22  密集采集每天持续时间 " + denseHours + " 小时\r\n";
					string denseDays = text.Substring(342, 2);
					denseDays = Convert.ToInt32(denseDays, 16).ToString();
					paramText = paramText + "参数23  密集采样持续天数 " + denseDays + " 天\r\n";
					string valveControl = text.Substring(346, 2);
					valveControl = Convert.ToInt32(valveControl, 16).ToString();
					// A valve value of 0 is shown as open, and any other value as closed.
					valveControl = ((valveControl == "0") ? "开阀" : "关阀");
					paramText = paramText + "参数24  阀门控制 " + valveControl + "\r\n";
					Log.Write(this.txtReceived, "表地址：" + text.Substring(2, 16) + "\r\n数据长度：" + dataLength + paramText, "接收");
					this.timerReceived.Enabled = false;
					return;
				}
				if (text.Length == 50)
				{
					// This last test takes any other 25-byte frame whose checksum matches and
					// decodes it as a version reply.
					if (Verify.GetVerifyFramesSum(TypeConvert.HexStringToByte(text.Substring(0, text.Length - 4))).ToString("X2") == text.Substring(text.Length - 4, 2))
					{
						// The 9-byte version text follows the marker. If the marker is absent,
						// IndexOf returns -1 and the read starts at offset 9.
						string versionHex = text.Substring(text.IndexOf("8988878685") + 10, 18);
						string version = "";
						for (int i = 0; i < versionHex.Length; i += 2)
						{
							byte[] bytes = BitConverter.GetBytes(Convert.ToInt32(versionHex.Substring(i, 2), 16));
							string chars = Encoding.ASCII.GetString(bytes).ToString();
							version += chars.Substring(0, 1);
						}
						string meterAddr = text.Substring(2, 16);
						version = "  表地址：" + meterAddr + ",版本号：" + version;
						Log.Write(this.txtReceived, version, "接收");
						this.timerReceived.Enabled = false;
					}
				}
			}
			catch (Exception)
			{
			}
		}
	}
}
