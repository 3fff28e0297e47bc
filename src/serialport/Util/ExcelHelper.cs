using System.Data;
using System.IO;
using NPOI.HSSF.UserModel;
using NPOI.SS.UserModel;

namespace serialport
{
    /// <summary>
    /// Excel读写（表地址、IMEI等列表）
    /// </summary>
    public class ExcelHelper
    {
        /// <summary>
        /// Writes the table to an .xls file, column names in the first row, replacing the file.
        /// </summary>
        public static void DataTableToExcel(DataTable table, string filePath)
        {
            IWorkbook workbook = new HSSFWorkbook();
            ISheet sheet = workbook.CreateSheet("Sheet1");
            IRow header = sheet.CreateRow(0);
            for (int j = 0; j < table.Columns.Count; j++)
            {
                header.CreateCell(j).SetCellValue(table.Columns[j].ColumnName);
            }
            for (int i = 0; i < table.Rows.Count; i++)
            {
                IRow row = sheet.CreateRow(i + 1);
                for (int j = 0; j < table.Columns.Count; j++)
                {
                    row.CreateCell(j).SetCellValue(table.Rows[i][j].ToString());
                }
            }
            using (FileStream stream = new FileStream(filePath, FileMode.Create, FileAccess.Write))
            {
                workbook.Write(stream);
            }
        }

        /// <summary>
        /// Reads the first sheet of an Excel file into a table of text: the first row gives the
        /// column names, each later row a table row.
        /// </summary>
        public static DataTable ImportExcelToDataTable(string filePath)
        {
            DataTable table = new DataTable();
            IWorkbook workbook;
            using (FileStream stream = new FileStream(filePath, FileMode.Open, FileAccess.Read))
            {
                workbook = WorkbookFactory.Create(stream);
            }
            ISheet sheet = workbook.GetSheetAt(0);
            IRow header = sheet.GetRow(0);
            for (int j = 0; j < header.LastCellNum; j++)
            {
                table.Columns.Add(header.GetCell(j).ToString(), typeof(string));
            }
            for (int i = 1; i <= sheet.LastRowNum; i++)
            {
                IRow row = sheet.GetRow(i);
                DataRow dataRow = table.NewRow();
                for (int j = 0; j < table.Columns.Count; j++)
                {
                    ICell cell = row == null ? null : row.GetCell(j);
                    dataRow[j] = cell == null ? "" : cell.ToString();
                }
                table.Rows.Add(dataRow);
            }
            return table;
        }
    }
}
