using System;
using CCWin.SkinControl;

namespace serialport
{
    /// <summary>
    /// 收发日志
    /// </summary>
    public class Log
    {
        /// <summary>
        /// Appends one line to the log box, time, direction (发送 or 接收) and text, and scrolls to
        /// it.
        /// </summary>
        public static void Write(RtfRichTextBox txtLog, string text, string direction)
        {
            txtLog.AppendText(DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") + " " + direction + "：" + text + "\r\n");
            txtLog.SelectionStart = txtLog.TextLength;
            txtLog.ScrollToCaret();
        }
    }
}
