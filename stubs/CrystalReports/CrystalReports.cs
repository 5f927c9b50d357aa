// Stand-in for Crystal Reports, a report renderer that no package registry serves.
// It holds only the CrystalDecisions types and members that TCPrint calls. A report file is a
// small text file in this stand-in's own format, one "Key: value" line each, then the body:
//
//   Keywords: DoNotPrint
//   Selection: {Vehicles.Mailed} = 0
//   Parameter: Name|Prompt text|String|Default value      (kind: a ParameterValueKind without "Parameter")
//   Table: Vehicles|VIN,Make,Model
//   Body:
//   Dear {?Name}, ...                                      ({?Name} is replaced by that parameter's value)
//
// PrintToPrinter writes the filled body once per copy to a file in a folder named after the
// printer, under CRYSTAL_SPOOL (default: crystal-spool in the temp folder). ExportToDisk writes
// the filled body to the path; the viewer shows it.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;

namespace CrystalDecisions.Shared
{
    public enum ParameterValueKind { NumberParameter, CurrencyParameter, BooleanParameter, DateParameter, StringParameter, DateTimeParameter, TimeParameter }
    /// <summary>
    /// These enums have no members in this stub, so 0 is their only value, while Crystal Reports
    /// defines named export formats, paper orientations and sort directions.
    /// </summary>
    public enum ExportFormatType { }
    public enum PaperOrientation { }
    public enum SortDirection { }

    public class ParameterDiscreteValue
    {
        public object Value { get; set; }
    }

    public class ParameterValues : List<ParameterDiscreteValue> { }

    public class NameValuePairs2 : Dictionary<string, object>
    {
        public void Set(string name, object value) { this[name] = value; }
    }

    public class DbConnectionAttributes
    {
        public NameValuePairs2 Collection { get; } = new NameValuePairs2();
    }

    public class ConnectionInfo
    {
        public string ServerName { get; set; } = "";
        public string DatabaseName { get; set; } = "";
        public string UserID { get; set; } = "";
        public string Password { get; set; } = "";
        public bool IntegratedSecurity { get; set; }
        public NameValuePairs2 LogonProperties { get; set; } = new NameValuePairs2();
        public DbConnectionAttributes Attributes { get; } = new DbConnectionAttributes();
    }

    public class TableLogOnInfo
    {
        public string ReportName { get; set; } = "";
        public ConnectionInfo ConnectionInfo { get; set; } = new ConnectionInfo();
    }
}

namespace CrystalDecisions.CrystalReports.Engine
{
    using CrystalDecisions.Shared;

    public class FieldDefinition
    {
        public string Name { get; set; }
    }

    public class Table
    {
        public TableLogOnInfo LogOnInfo { get; private set; } = new TableLogOnInfo();
        public List<FieldDefinition> Fields { get; } = new List<FieldDefinition>();
        public void ApplyLogOnInfo(TableLogOnInfo info) { LogOnInfo = info; }
    }

    public class Database
    {
        public List<Table> Tables { get; } = new List<Table>();
    }

    public class ParameterFieldDefinition
    {
        public string Name { get; set; }
        public string PromptText { get; set; }
        public ParameterValueKind ParameterValueType { get; set; }
        public ParameterValues DefaultValues { get; } = new ParameterValues();
        public ParameterValues CurrentValues { get; } = new ParameterValues();
    }

    public class SummaryInfo
    {
        public string KeywordsInReport { get; set; } = "";
    }

    public class SectionFormat
    {
        public bool EnableSuppress { get; set; }
    }

    public class Section
    {
        public SectionFormat SectionFormat { get; } = new SectionFormat();
    }

    public class Area
    {
        public List<Section> Sections { get; } = new List<Section> { new Section() };
    }

    public class ReportDefinition
    {
        // Header, details and footer: TCPrint leaves the last area alone.
        public List<Area> Areas { get; } = new List<Area> { new Area(), new Area(), new Area() };
    }

    public class SortField
    {
        public FieldDefinition Field { get; set; }
        public SortDirection SortDirection { get; set; }
    }

    public class DataDefinition
    {
        public List<SortField> SortFields { get; } = new List<SortField> { new SortField() };
    }

    public class PrintOptions
    {
        public string PrinterName { get; set; } = "";
        public PaperOrientation PaperOrientation { get; set; }
    }

    public class ReportDocument : IDisposable
    {
        private string body = "";

        public string FileName { get; private set; } = "";
        public string RecordSelectionFormula { get; set; } = "";
        public SummaryInfo SummaryInfo { get; } = new SummaryInfo();
        public Database Database { get; } = new Database();
        public List<ParameterFieldDefinition> ParameterFields { get; } = new List<ParameterFieldDefinition>();
        public ReportDefinition ReportDefinition { get; } = new ReportDefinition();
        public DataDefinition DataDefinition { get; } = new DataDefinition();
        public PrintOptions PrintOptions { get; } = new PrintOptions();

        public void Load(string fileName)
        {
            // A missing file throws FileNotFoundException here, whereas Crystal Reports raises its
            // own LoadSaveReportException.
            if (!File.Exists(fileName))
                throw new FileNotFoundException("Load report failed: " + fileName, fileName);
            var lines = File.ReadAllLines(fileName);
            int i = 0;
            for (; i < lines.Length && lines[i].Trim() != "Body:"; i++)
            {
                int colon = lines[i].IndexOf(':');
                if (colon < 0) continue;
                string key = lines[i].Substring(0, colon).Trim(), value = lines[i].Substring(colon + 1).Trim();
                string[] parts = value.Split('|');
                switch (key)
                {
                    case "Keywords": SummaryInfo.KeywordsInReport = value; break;
                    case "Selection": RecordSelectionFormula = value; break;
                    case "Parameter":
                        var field = new ParameterFieldDefinition { Name = parts[0], PromptText = parts.Length > 1 ? parts[1] : parts[0] };
                        if (parts.Length > 2)
                            field.ParameterValueType = (ParameterValueKind)Enum.Parse(typeof(ParameterValueKind), parts[2] + "Parameter");
                        if (parts.Length > 3 && parts[3] != "")
                            field.DefaultValues.Add(new ParameterDiscreteValue { Value = parts[3] });
                        ParameterFields.Add(field);
                        break;
                    case "Table":
                        var table = new Table();
                        table.LogOnInfo.ReportName = parts[0];
                        if (parts.Length > 1)
                            table.Fields.AddRange(parts[1].Split(',').Select(f => new FieldDefinition { Name = parts[0] + "." + f.Trim() }));
                        Database.Tables.Add(table);
                        break;
                }
            }
            body = string.Join(Environment.NewLine, lines.Skip(i + 1));
            FileName = fileName;
        }

        public void SetParameterValue(string name, object value)
        {
            var field = ParameterFields.FirstOrDefault(p => p.Name == name);
            if (field == null)
                throw new ArgumentException("Invalid parameter name: " + name);
            field.CurrentValues.Clear();
            field.CurrentValues.Add(new ParameterDiscreteValue { Value = value });
        }

        /// <summary>The body with every {?name} replaced by that parameter's value.</summary>
        internal string FilledBody()
        {
            var text = new StringBuilder(body);
            foreach (var p in ParameterFields)
            {
                var value = p.CurrentValues.Count > 0 ? p.CurrentValues[0].Value : null;
                text.Replace("{?" + p.Name + "}", Convert.ToString(value));
            }
            return text.ToString();
        }

        /// <summary>
        /// Only nCopies is used, and collated, startPageN and endPageN are ignored, unlike Crystal
        /// Reports, which honours collation and the page range.
        /// </summary>
        public void PrintToPrinter(int nCopies, bool collated, int startPageN, int endPageN)
        {
            string spool = Environment.GetEnvironmentVariable("CRYSTAL_SPOOL");
            if (string.IsNullOrEmpty(spool))
                spool = Path.Combine(Path.GetTempPath(), "crystal-spool");
            string folder = Path.Combine(spool, string.Join("_", PrintOptions.PrinterName.Split(Path.GetInvalidFileNameChars())));
            Directory.CreateDirectory(folder);
            var job = new StringBuilder();
            job.AppendLine("Report: " + FileName);
            job.AppendLine("Selection: " + RecordSelectionFormula);
            job.AppendLine("Orientation: " + (int)PrintOptions.PaperOrientation);
            for (int copy = 0; copy < nCopies; copy++)
                job.AppendLine().AppendLine(FilledBody());
            string name = Path.GetFileNameWithoutExtension(FileName) + "-" + DateTime.Now.ToString("yyyyMMdd-HHmmss-fffffff") + ".txt";
            File.WriteAllText(Path.Combine(folder, name), job.ToString());
        }

        /// <summary>
        /// formatType is ignored and the plain filled body is written, unlike Crystal Reports,
        /// which exports in the requested format.
        /// </summary>
        public void ExportToDisk(ExportFormatType formatType, string fileName)
        {
            File.WriteAllText(fileName, FilledBody());
        }

        /// <summary>
        /// Close does nothing in this stub, while Crystal Reports releases the loaded report here.
        /// </summary>
        public void Close()
        {
        }

        public void Dispose() { Close(); }
    }
}

namespace CrystalDecisions.Windows.Forms
{
    using CrystalDecisions.CrystalReports.Engine;

    /// <summary>Shows the filled body of the report in ReportSource.</summary>
    public class CrystalReportViewer : System.Windows.Forms.TextBox
    {
        private object source;

        /// <summary>
        /// The viewer here is a read-only text box holding the filled body, not the paged view with
        /// a toolbar that Crystal Reports shows.
        /// </summary>
        public CrystalReportViewer()
        {
            Multiline = true;
            ReadOnly = true;
            ScrollBars = System.Windows.Forms.ScrollBars.Both;
        }

        public object ReportSource
        {
            get { return source; }
            set { source = value; Text = (value as ReportDocument)?.FilledBody() ?? ""; }
        }
    }
}
