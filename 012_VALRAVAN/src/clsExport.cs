using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Text;
using System.Windows.Forms;
using GalneRen.Generic;
using OfficeOpenXml;

namespace VALRAVAN
{
    public class clsExport
    {
        /// <summary>
        /// Writes the grid's visible columns to a CSV file: their header texts, then one line for
        /// each row. Returns false, with the reason in rlsBLLMessage, when the file cannot be
        /// written.
        /// </summary>
        public bool ExportDisplayedColumnsToCSV(DataGridView vdgvGrid, string vstrFilePathName, ref List<clsBLLMessage> rlsBLLMessage)
        {
            List<DataGridViewColumn> lsColumns = vdgvGrid.Columns.Cast<DataGridViewColumn>().Where(c => c.Visible).OrderBy(c => c.DisplayIndex).ToList();
            StringBuilder sbFile = new StringBuilder();

            sbFile.Append(string.Join(",", lsColumns.Select(c => clsExportFilefromList.FormatField(c.HeaderText)))).Append("\r\n");

            foreach (DataGridViewRow dgvRow in vdgvGrid.Rows.Cast<DataGridViewRow>().Where(r => !r.IsNewRow))
            {
                sbFile.Append(string.Join(",", lsColumns.Select(c => clsExportFilefromList.FormatField(dgvRow.Cells[c.Index].Value)))).Append("\r\n");
            }

            try
            {
                File.WriteAllText(vstrFilePathName, sbFile.ToString());
            }
            catch (Exception ex) when (ex is IOException || ex is UnauthorizedAccessException)
            {
                rlsBLLMessage.Add(new clsBLLMessage("Export", vstrFilePathName, ex.Message, clsEnum.enmMessageType.Critical));
                return false;
            }

            return true;
        }

        /// <summary>
        /// Writes the CSV file's rows to one worksheet of a new workbook, saved as an .xlsx file that
        /// opens only with the password.
        /// </summary>
        public static void ConvertCSVToXLSX(string vstrCSVLocation, string vstrXLSXLocation, string vstrPassword)
        {
            using (ExcelPackage objPackage = new ExcelPackage())
            {
                ExcelWorksheet objWorksheet = objPackage.Workbook.Worksheets.Add("Sheet1");

                objWorksheet.Cells["A1"].LoadFromText(new FileInfo(vstrCSVLocation), new ExcelTextFormat { TextQualifier = '"' });
                objPackage.SaveAs(new FileInfo(vstrXLSXLocation), vstrPassword);
            }
        }

        /// <summary>
        /// Writes a list of field objects to a CSV file: one line per object, its public
        /// properties in the order they are declared, under the caller's header line. Each export
        /// checks its fields in ValidateField and may redirect the file in CreateCSVFile.
        /// </summary>
        public abstract class clsExportFilefromList
        {
            public abstract bool ValidateField(string strFieldName, string strFieldValue, ref List<clsMessage> rlsMessage);

            /// <summary>
            /// Writes the header line and the data to vstrPath\vstrFileName, making the folder if
            /// needed. When appending to a file that already exists only the data is added.
            /// </summary>
            public virtual bool CreateCSVFile(string vstrColumnHeaders, string vstrData, string vstrPath, string vstrFileName,
                                              string vstrCompanyName, bool vblnAppend, ref List<clsMessage> rlsMessage)
            {
                string strFile = Path.Combine(vstrPath, vstrFileName);

                try
                {
                    Directory.CreateDirectory(vstrPath);

                    if (vblnAppend && File.Exists(strFile))
                    {
                        File.AppendAllText(strFile, vstrData);
                    }
                    else
                    {
                        File.WriteAllText(strFile, vstrColumnHeaders + "\r\n" + vstrData);
                    }
                }
                catch (Exception ex) when (ex is IOException || ex is UnauthorizedAccessException)
                {
                    rlsMessage.Add(new clsMessage("Export", strFile, vstrCompanyName + " " + ex.Message, GalneRen.Generic.Enums.MessageType.Critical));
                    return false;
                }

                return true;
            }

            /// <summary>
            /// Returns false, writing nothing, when a field fails ValidateField.
            /// </summary>
            public bool BuildCSVFileFromList<T>(string vstrColumnHeaders, List<T> vlstFields, string vstrPath, string vstrFileName,
                                                string vstrCompanyName, ref List<clsMessage> rlsMessage)
            {
                StringBuilder sbData = new StringBuilder();
                PropertyInfo[] arrProperties = typeof(T).GetProperties(BindingFlags.Public | BindingFlags.Instance);

                foreach (T objFields in vlstFields)
                {
                    List<string> lsValues = new List<string>();

                    foreach (PropertyInfo objProperty in arrProperties)
                    {
                        string strValue = FormatField(objProperty.GetValue(objFields, null));

                        if (!ValidateField(objProperty.Name, strValue, ref rlsMessage))
                        {
                            return false;
                        }

                        lsValues.Add(strValue);
                    }

                    sbData.Append(string.Join(",", lsValues)).Append("\r\n");
                }

                return CreateCSVFile(vstrColumnHeaders, sbData.ToString(), vstrPath, vstrFileName, vstrCompanyName, false, ref rlsMessage);
            }

            /// <summary>
            /// Dates are written as dd/MM/yyyy and numbers without grouping; a value holding a
            /// comma, quote or line break is quoted.
            /// </summary>
            internal static string FormatField(object objValue)
            {
                string strValue = objValue is DateTime dtmValue ? dtmValue.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
                                                                 : Convert.ToString(objValue, CultureInfo.InvariantCulture) ?? "";

                if (strValue.IndexOfAny(new[] { ',', '"', '\r', '\n' }) >= 0)
                {
                    strValue = "\"" + strValue.Replace("\"", "\"\"") + "\"";
                }

                return strValue;
            }
        }
    }
}
