/*
 * Asks the user where to save a DataTable, then writes it to that path as a single-sheet .xls
 * workbook. Cancelling the dialog writes nothing. The workbook's first row holds the column names
 * and each DataRow follows in order. A cell is stored as a number when its text parses as a
 * double, and as text otherwise.
 */
using System;
using System.Data;
using System.IO;
using System.Windows.Forms;
using NPOI.HSSF.UserModel;
using NPOI.SS.UserModel;

namespace Common
{
    /// <summary>
    /// 导出数据到Excel文件：列标题为第一行，文件位置由用户在保存对话框中选择
    /// </summary>
    public class Export
    {
        public void toExcel(DataTable dt)
        {
            using (SaveFileDialog dialog = new SaveFileDialog())
            {
                dialog.Filter = "Excel文件(*.xls)|*.xls";
                dialog.DefaultExt = "xls";
                // The proposed name is the table name, or 导出 when it has none, followed by
                // fourteen digits of local time.
                dialog.FileName = (string.IsNullOrEmpty(dt.TableName) ? "导出" : dt.TableName) + DateTime.Now.ToString("yyyyMMddHHmmss") + ".xls";
                if (dialog.ShowDialog() != DialogResult.OK)
                    return;
                write(dt, dialog.FileName);
            }
        }

        private static void write(DataTable dt, string fileName)
        {
            IWorkbook book = new HSSFWorkbook();
            ISheet sheet = book.CreateSheet("Sheet1");
            IRow header = sheet.CreateRow(0);
            for (int c = 0; c < dt.Columns.Count; c++)
                header.CreateCell(c).SetCellValue(dt.Columns[c].ColumnName);
            for (int r = 0; r < dt.Rows.Count; r++)
            {
                IRow row = sheet.CreateRow(r + 1);
                for (int c = 0; c < dt.Columns.Count; c++)
                {
                    string text = Convert.ToString(dt.Rows[r][c]);
                    double number;
                    // Parsing uses the current culture. A DBNull value converts to "", which fails
                    // to parse and becomes an empty text cell.
                    if (double.TryParse(text, out number))
                        row.CreateCell(c).SetCellValue(number);
                    else
                        row.CreateCell(c).SetCellValue(text);
                }
            }
            // FileMode.Create replaces any existing file at that path.
            using (FileStream fs = new FileStream(fileName, FileMode.Create, FileAccess.Write))
            {
                book.Write(fs);
            }
        }
    }
}
