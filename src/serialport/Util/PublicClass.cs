/*
 * Takes every byte in the port's receive buffer at the time of the call, sizing the array by
 * BytesToRead and trimming it to the count Read returned.
 */
using System.IO.Ports;

namespace serialport
{
    public class PublicClass
    {
        /// <summary>
        /// 读出串口缓冲区中已收到的全部字节
        /// </summary>
        public static byte[] GetSerialPortRecvData(SerialPort port)
        {
            byte[] data = new byte[port.BytesToRead];
            int count = port.Read(data, 0, data.Length);
            if (count < data.Length)
            {
                System.Array.Resize(ref data, count);
            }
            return data;
        }
    }
}
