// Stand-in for the ExcelMan workbook helper (ExcelMan.clsExcelMan), handing on to NPOI: sheet
// names by 1-based index, and a workbook password. NPOI writes no encrypted (password-to-open)
// .xls, so the password set is the one Excel asks for before the workbook may be changed.
using System;
using System.IO;
using NPOI.HSSF.UserModel;
using NPOI.SS.UserModel;

namespace ExcelMan
{
    public class clsExcelMan
    {
        public string _GetWorkSheetName(string file, int index)
        {
            using (IWorkbook wb = Open(file)) return wb.GetSheetName(index - 1);
        }

        public void _SetWorkSheetName(string file, string name, int index)
        {
            using (IWorkbook wb = Open(file))
            {
                wb.SetSheetName(index - 1, name);
                Save(wb, file);
            }
        }

        public void _SetWorkBookPassword(string file, string password)
        {
            using (IWorkbook wb = Open(file))
            {
                var xls = wb as HSSFWorkbook;
                if (xls == null) throw new NotSupportedException("A workbook password is set on .xls files only: " + file);
                xls.WriteProtectWorkbook(password, "");
                Save(wb, file);
            }
        }

        internal static IWorkbook Open(string file)
        {
            using (var fs = new FileStream(file, FileMode.Open, FileAccess.Read)) return WorkbookFactory.Create(fs);
        }

        internal static void Save(IWorkbook wb, string file)
        {
            var ms = new MemoryStream();
            wb.Write(ms, true);
            File.WriteAllBytes(file, ms.ToArray());
        }
    }
}
