// Stand-in for the Crystal Reports engine (CrystalDecisions.CrystalReports.Engine): what a report prints or
// exports. With no layout engine a report is written as plain text: its name, its parameter values, then its
// data rows and those of its subreports.
using System;
using System.Collections;
using System.Data;
using System.IO;
using System.Linq;
using System.Text;
using CrystalDecisions.Shared;

namespace CrystalDecisions.CrystalReports.Engine
{
    internal static class ReportText
    {
        internal static string Render(ReportDocument doc, string format)
        {
            var sb = new StringBuilder();
            sb.AppendLine("Report: " + doc.Name);
            if (doc.FileName.Length > 0) sb.AppendLine("File: " + doc.FileName);
            sb.AppendLine("Format: " + format);
            Append(sb, doc, "");
            return sb.ToString();
        }

        private static void Append(StringBuilder sb, ReportDocument doc, string indent)
        {
            if (doc.ParameterValues.Count > 0)
            {
                sb.AppendLine(indent + "Parameters:");
                foreach (var p in doc.ParameterValues)
                    sb.AppendLine(indent + "  " + p.Key + " = " + ValueText(p.Value));
            }
            foreach (DataTable table in doc.GetTables())
            {
                sb.AppendLine(indent + "Data " + table.TableName + " (" + table.Rows.Count + " rows):");
                sb.AppendLine(indent + "  " + string.Join("\t", table.Columns.Cast<DataColumn>().Select(c => c.ColumnName)));
                foreach (DataRow row in table.Rows)
                {
                    if (row.RowState == DataRowState.Deleted) continue;
                    sb.AppendLine(indent + "  " + string.Join("\t", row.ItemArray.Select(v => Convert.ToString(v))));
                }
            }
            foreach (var sub in doc.OpenedSubreports)
            {
                sb.AppendLine(indent + "Subreport: " + sub.Name);
                Append(sb, sub, indent + "  ");
            }
        }

        /// <summary>A parameter value as text: a list of values is joined with commas.</summary>
        internal static string ValueText(object value)
        {
            if (value == null || value is string) return (string)value ?? "";
            if (value is IEnumerable)
                return string.Join(", ", ((IEnumerable)value).Cast<object>().Select(ValueText));
            return Convert.ToString(value);
        }
    }

    /// <summary>
    /// Stands in for a printer: each print job is a text file in the folder printer/&lt;printer name&gt; under the
    /// temporary folder ("default" when no printer is named).
    /// </summary>
    internal static class PrinterStandIn
    {
        internal static string Print(string printerName, string jobName, int copies, string text)
        {
            string printer = string.IsNullOrWhiteSpace(printerName) ? "default" : printerName.Trim();
            foreach (char c in Path.GetInvalidFileNameChars()) printer = printer.Replace(c, '_');
            string dir = Path.Combine(Path.GetTempPath(), "printer", printer);
            Directory.CreateDirectory(dir);
            string name = string.IsNullOrEmpty(jobName) ? "report" : jobName;
            foreach (char c in Path.GetInvalidFileNameChars()) name = name.Replace(c, '_');
            string file = Path.Combine(dir, DateTime.Now.ToString("yyyyMMdd-HHmmss-fff") + "-" + name + ".txt");
            File.WriteAllText(file, "Copies: " + copies + Environment.NewLine + text);
            return file;
        }
    }
}
