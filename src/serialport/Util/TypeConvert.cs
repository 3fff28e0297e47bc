using System;
using System.Data;
using System.Windows.Forms;

namespace serialport
{
    /// <summary>
    /// 类型转换：十六进制文本与字节数组互转，表格转DataTable
    /// </summary>
    public class TypeConvert
    {
        /// <summary>
        /// Hex text to bytes, two digits a byte; spaces between the bytes are skipped.
        /// </summary>
        public static byte[] HexStringToByte(string hexString)
        {
            hexString = hexString.Replace(" ", "");
            byte[] bytes = new byte[hexString.Length / 2];
            for (int i = 0; i < bytes.Length; i++)
            {
                bytes[i] = Convert.ToByte(hexString.Substring(i * 2, 2), 16);
            }
            return bytes;
        }

        /// <summary>
        /// Bytes to upper-case hex text with a space between the bytes, e.g. "68 10 16".
        /// </summary>
        public static string ByteToHexString(byte[] bytes)
        {
            return BitConverter.ToString(bytes).Replace("-", " ");
        }

        /// <summary>
        /// The grid's rows as a table of text, one column per grid column under the column's name;
        /// the grid's empty new-row line is left out.
        /// </summary>
        public DataTable GetDgvToTable(DataGridView dgv)
        {
            DataTable table = new DataTable();
            foreach (DataGridViewColumn column in dgv.Columns)
            {
                table.Columns.Add(column.Name, typeof(string));
            }
            foreach (DataGridViewRow row in dgv.Rows)
            {
                if (row.IsNewRow)
                {
                    continue;
                }
                DataRow dataRow = table.NewRow();
                foreach (DataGridViewCell cell in row.Cells)
                {
                    dataRow[cell.ColumnIndex] = Convert.ToString(cell.Value);
                }
                table.Rows.Add(dataRow);
            }
            return table;
        }
    }
}
