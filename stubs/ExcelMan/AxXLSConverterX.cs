// Stand-in for the XLSConverterX ActiveX control (AxXLSConverterX.AxXLSConverterXCtrl). It is a
// plain Control, as AxHost cannot create its window under Mono, keeping the members the designer
// sets. CopySheet hands on to NPOI; OpenXLSSaveAs's Lotus 1-2-3, dBase and DIF targets are served
// by no package, so it reports that in ErrorString and returns -1.
using System;
using System.ComponentModel;
using System.Windows.Forms;
using NPOI.HSSF.UserModel;
using NPOI.SS.UserModel;

namespace AxXLSConverterX
{
    public class AxXLSConverterXCtrl : Control, ISupportInitialize
    {
        public string Key { get; set; }
        public AxHost.State OcxState { get; set; }
        public string ErrorString { get; private set; } = "";

        public void BeginInit() { }
        public void EndInit() { }

        public int OpenXLSSaveAs(string file, int sheet, string output, int format, bool showErrors)
        {
            ErrorString = "Conversion to format " + format + " is not available.";
            return -1;
        }

        /// <summary>Copies sheet <paramref name="sheetName"/> of <paramref name="sourceFile"/> into
        /// <paramref name="targetFile"/> as the last sheet, named <paramref name="newName"/>. 0 on success.</summary>
        public int CopySheet(string sourceFile, string sheetName, string targetFile, string newName, string password, string position, int flags)
        {
            try
            {
                using (IWorkbook source = ExcelMan.clsExcelMan.Open(sourceFile))
                using (IWorkbook target = ExcelMan.clsExcelMan.Open(targetFile))
                {
                    var sheet = source.GetSheet(sheetName) as HSSFSheet;
                    if (sheet == null) throw new ArgumentException("No .xls sheet named " + sheetName + " in " + sourceFile);
                    sheet.CopyTo(target, newName, true, true);
                    ExcelMan.clsExcelMan.Save(target, targetFile);
                }
                ErrorString = "";
                return 0;
            }
            catch (Exception ex)
            {
                ErrorString = ex.Message;
                return -1;
            }
        }
    }
}
