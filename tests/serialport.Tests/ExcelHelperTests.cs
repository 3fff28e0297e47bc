using System;
using System.Data;
using System.IO;
using System.Linq;
using Xunit;

namespace serialport.Tests
{
    public class ExcelHelperTests
    {
        [Fact]
        public void MeterListWrittenToXlsReadsBackUnderItsColumnNames()
        {
            string path = Path.Combine(Path.GetTempPath(), Guid.NewGuid() + ".xls");
            DataTable table = new DataTable { Columns = { { "表地址", typeof(string) }, { "IMEI", typeof(string) }, { "CIMI", typeof(string) } } };
            table.Rows.Add("", "", "");
            table.Rows.Add("101234567890", "861234567890123", "460041234567890");
            try
            {
                ExcelHelper.DataTableToExcel(table, path);
                DataTable read = ExcelHelper.ImportExcelToDataTable(path);

                Assert.Equal(new[] { "表地址", "IMEI", "CIMI" }, read.Columns.Cast<DataColumn>().Select(c => c.ColumnName));
                Assert.Equal(2, read.Rows.Count);
                Assert.Equal("101234567890", Assert.Single(read.Select("IMEI='861234567890123'"))["表地址"]);
            }
            finally
            {
                File.Delete(path);
            }
        }
    }
}
