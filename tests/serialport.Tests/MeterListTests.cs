/*
 * Exercises the meter list fed by IMEI replies. Each test moves the working directory into a fresh
 * temp folder so the program's Excel files land there, then sends a reply built with Device.Frame.
 * It drives the list's export and delete through modal dialogs answered with Answer. Clicks that
 * open a dialog go through BeginInvoke, because the click does not return until its dialog closes;
 * EndInvoke then waits for the handler to finish. Each finally unticks chkShowInList, restores the
 * directory and deletes the folder.
 */
using System;
using System.Data;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Text;
using System.Windows.Forms;
using Xunit;
using static serialport.Tests.MeterTool;

namespace serialport.Tests
{
    public class MeterListTests
    {
        [Fact]
        public void ImeiReplyJoinsTheListAndTodaysFileAndTheListIsExported()
        {
            string folder = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString());
            string export = Path.Combine(folder, "list.xls");
            Directory.CreateDirectory(folder);
            string workingFolder = Environment.CurrentDirectory;
            Environment.CurrentDirectory = folder;
            try
            {
                Meter("");
                OnUi(() => Get<CheckBox>("chkShowInList").Checked = false);
                // The 30 ASCII digits carry the CIMI and the IMEI back to back, 15 each:
                // 460041234567890 and 861234567890123, as the log check below shows.
                string ascii = BitConverter.ToString(Encoding.ASCII.GetBytes("460041234567890861234567890123")).Replace("-", " ");
                string reply = "5F 10 00 00 12 34 56 78 90 86 87 88 89 00 " + ascii + " 14";
                Device.Send(Device.Frame(reply));

                WaitFor(() => LogText.Contains("表地址：101234567890\r\n；CIMI：460041234567890\r\n；IMEI：861234567890123\r\n信号强度：20"));
                // Today's file is named by the current date as yyyy-MM-dd, so the test builds the
                // same name. That file stores the address as 1234567890, while the list export
                // below gives 101234567890.
                DataTable today = ExcelHelper.ImportExcelToDataTable(Path.Combine(folder, "Excel", "保存表地址和IMEI" + DateTime.Now.ToString("yyyy-MM-dd") + ".xls"));
                Assert.Equal("1234567890", Assert.Single(today.Select("IMEI='861234567890123'"))["表地址"]);

                OnUi(() => Get<CheckBox>("chkShowInList").Checked = true);
                IAsyncResult click = MainForm.BeginInvoke(new Action(() => Get<Button>("skinButton55").PerformClick()));
                Assert.Equal("请选择要导出的位置", Answer(dialog =>
                {
                    // The save dialog's file name box is the combo box holding the default name.
                    // It is found by that prefix among all nested controls and overwritten with
                    // the export path.
                    Controls(dialog).OfType<ComboBox>().Single(name => name.Text.StartsWith("保存表地址和IMEI")).Text = export;
                    dialog.AcceptButton.PerformClick();
                }));
                Assert.Equal("导出成功", Answer());
                MainForm.EndInvoke(click);

                DataTable exported = ExcelHelper.ImportExcelToDataTable(export);
                Assert.Equal(new[] { "表地址", "IMEI", "CIMI", "ICCID", "CSQ" }, exported.Columns.Cast<DataColumn>().Select(c => c.ColumnName));
                DataRow row = Assert.Single(exported.Select("IMEI='861234567890123'"));
                Assert.Equal("101234567890", row["表地址"]);
                Assert.Equal("460041234567890", row["CIMI"]);

                // A file that cannot be created, here in a folder that is not there, is not
                // exported: the tool says so.
                click = MainForm.BeginInvoke(new Action(() => Get<Button>("skinButton55").PerformClick()));
                Answer(dialog =>
                {
                    Controls(dialog).OfType<ComboBox>().Single(name => name.Text.StartsWith("保存表地址和IMEI")).Text = Path.Combine(folder, "gone", "list.xls");
                    dialog.AcceptButton.PerformClick();
                });
                Assert.Equal("导出失败!", Answer());
                MainForm.EndInvoke(click);
            }
            finally
            {
                OnUi(() => Get<CheckBox>("chkShowInList").Checked = false);
                Environment.CurrentDirectory = workingFolder;
                Directory.Delete(folder, true);
            }
        }

        [Fact]
        public void DeleteInTheListAsksAndKeepsTheRowWhenCancelled()
        {
            string folder = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString());
            Directory.CreateDirectory(folder);
            string workingFolder = Environment.CurrentDirectory;
            Environment.CurrentDirectory = folder;
            try
            {
                Meter("");
                OnUi(() => Get<CheckBox>("chkShowInList").Checked = true);
                string ascii = BitConverter.ToString(Encoding.ASCII.GetBytes("460041234567890861234567890124")).Replace("-", " ");
                Device.Send(Device.Frame("5F 10 00 00 12 34 56 78 91 86 87 88 89 00 " + ascii + " 14"));
                DataGridView list = Get<DataGridView>("dgv_MetersInfo");
                // Reads the IMEI column, cell 1, of every row on the program's thread; delete
                // below uses it to find the test row's index.
                Func<string[]> imeis = () => OnUi(() => list.Rows.Cast<DataGridViewRow>().Select(r => (string)r.Cells[1].Value).ToArray());
                WaitFor(() => imeis().Contains("861234567890124"));

                // A click on the row's 删除 button (column 5) raises the grid's CellClick.
                MethodInfo cellClick = typeof(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic | BindingFlags.Instance);
                // The row index is looked up each time the delegate runs, so both runs below
                // target the test row wherever it sits in the list.
                Action delete = () => cellClick.Invoke(list, new object[] { new DataGridViewCellEventArgs(5, Array.IndexOf(imeis(), "861234567890124")) });
                IAsyncResult click = MainForm.BeginInvoke(delete);
                // Cancelling the confirmation must leave the row in place. The second run answers
                // with the default accept button, and the row goes.
                Assert.Equal("确定要删除吗？", Answer(box => box.CancelButton.PerformClick()));
                MainForm.EndInvoke(click);
                Assert.Contains("861234567890124", imeis());

                click = MainForm.BeginInvoke(delete);
                Assert.Equal("确定要删除吗？", Answer());
                MainForm.EndInvoke(click);
                Assert.DoesNotContain("861234567890124", imeis());
            }
            finally
            {
                OnUi(() => Get<CheckBox>("chkShowInList").Checked = false);
                Environment.CurrentDirectory = workingFolder;
                Directory.Delete(folder, true);
            }
        }

        private static Control[] Controls(Control parent)
        {
            // Flattens the control tree depth first, each child followed by all its descendants,
            // so boxes nested inside the dialog's containers are found too.
            return parent.Controls.Cast<Control>().SelectMany(c => new[] { c }.Concat(Controls(c))).ToArray();
        }
    }
}
