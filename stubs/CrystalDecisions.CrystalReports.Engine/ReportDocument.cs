// Stand-in for the Crystal Reports engine (CrystalDecisions.CrystalReports.Engine): ReportDocument and ReportClass.
// There is no renderer and no .rpt layout: a document remembers the report it was loaded for, its data source,
// parameter values and subreports. Printing and export write the same as plain text (ReportText), export to
// the file asked for, printing to the printer stand-in (PrinterStandIn).
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing.Printing;
using System.IO;
using System.Linq;
using System.Runtime.CompilerServices;
using CrystalDecisions.Shared;

[assembly: InternalsVisibleTo("CrystalDecisions.Windows.Forms")]

namespace CrystalDecisions.CrystalReports.Engine
{
    public class ReportDocument : Component
    {
        private readonly PrintOptions _printOptions = new PrintOptions();
        private readonly ReportDefinition _reportDefinition = new ReportDefinition();
        private readonly DataDefinition _dataDefinition = new DataDefinition();
        private readonly Database _database;
        private readonly Subreports _subreports;
        private readonly DataSourceConnections _dataSourceConnections = new DataSourceConnections();

        public ReportDocument()
        {
            _database = new Database(this);
            _subreports = new Subreports();
        }

        internal ReportDocument(string subreportName) : this()
        {
            Name = subreportName;
        }

        /// <summary>The report's name: the file it was loaded for, or the subreport's name.</summary>
        internal string Name { get; private set; } = "";

        /// <summary>Data source as given, then the tables a caller set one by one through Database.Tables.</summary>
        internal object DataSource { get; private set; }
        internal SortedDictionary<int, DataTable> TableSources { get; } = new SortedDictionary<int, DataTable>();

        /// <summary>Parameter values in the order they were first set.</summary>
        internal List<KeyValuePair<string, object>> ParameterValues { get; } = new List<KeyValuePair<string, object>>();

        internal IEnumerable<ReportDocument> OpenedSubreports { get { return _subreports.All; } }

        public string FileName { get; private set; } = "";

        public bool IsLoaded { get; private set; }

        public PrintOptions PrintOptions { get { return _printOptions; } }

        public ReportDefinition ReportDefinition { get { return _reportDefinition; } }

        public DataDefinition DataDefinition { get { return _dataDefinition; } }

        public Database Database { get { return _database; } }

        public Subreports Subreports { get { return _subreports; } }

        /// <summary>The connections a report that reads the database itself is pointed at (remembered only).</summary>
        public DataSourceConnections DataSourceConnections { get { return _dataSourceConnections; } }

        /// <summary>Remembers the report file; the .rpt itself is not read (there is no layout engine).</summary>
        public void Load(string filename)
        {
            FileName = filename ?? "";
            Name = Path.GetFileNameWithoutExtension(FileName);
            IsLoaded = true;
        }

        public void SetDataSource(DataTable dataTable)
        {
            DataSource = dataTable;
        }

        /// <summary>A DataSet, or any list of rows (each item's public properties become the columns).</summary>
        public void SetDataSource(object dataSet)
        {
            DataSource = dataSet;
        }

        public void SetParameterValue(string name, object val)
        {
            int i = ParameterValues.FindIndex(p => string.Equals(p.Key, name, StringComparison.OrdinalIgnoreCase));
            if (i >= 0)
                ParameterValues[i] = new KeyValuePair<string, object>(ParameterValues[i].Key, val);
            else
                ParameterValues.Add(new KeyValuePair<string, object>(name, val));
        }

        public void SetParameterValue(string name, object val, string subreport)
        {
            OpenSubreport(subreport).SetParameterValue(name, val);
        }

        public ReportDocument OpenSubreport(string subreportName)
        {
            return _subreports[subreportName];
        }

        public void PrintToPrinter(int nCopies, bool collated, int startPageN, int endPageN)
        {
            PrinterStandIn.Print(_printOptions.PrinterName, Name, Math.Max(nCopies, 1), ReportText.Render(this, "Printer"));
        }

        public void PrintToPrinter(PrinterSettings printerSettings, PageSettings pageSettings, bool reformatReportPageSettings)
        {
            PrinterStandIn.Print(printerSettings.PrinterName, Name, Math.Max((int)printerSettings.Copies, 1), ReportText.Render(this, "Printer"));
        }

        public void ExportToDisk(ExportFormatType formatType, string fileName)
        {
            File.WriteAllText(fileName, ReportText.Render(this, formatType.ToString()));
        }

        public void Export(ExportOptions options)
        {
            var disk = options.ExportDestinationOptions as DiskFileDestinationOptions;
            if (options.ExportDestinationType != ExportDestinationType.DiskFile || disk == null || string.IsNullOrEmpty(disk.DiskFileName))
                throw new InvalidOperationException("Export needs a disk file destination with a file name.");
            ExportToDisk(options.ExportFormatType, disk.DiskFileName);
        }

        /// <summary>Drops the data, parameter values and subreports; the document has to be loaded again.</summary>
        public void Close()
        {
            DataSource = null;
            TableSources.Clear();
            ParameterValues.Clear();
            _subreports.Clear();
            IsLoaded = false;
        }

        internal void SetTableSource(int index, DataTable table)
        {
            TableSources[index] = table;
        }

        /// <summary>The data as tables: the data source (a table, the tables of a set, or a list), then the tables set one by one.</summary>
        internal List<DataTable> GetTables()
        {
            var tables = new List<DataTable>();
            if (DataSource is DataTable)
                tables.Add((DataTable)DataSource);
            else if (DataSource is DataSet)
                tables.AddRange(((DataSet)DataSource).Tables.Cast<DataTable>());
            else if (DataSource is IEnumerable)
                tables.Add(ListToTable((IEnumerable)DataSource));
            tables.AddRange(TableSources.Values.Where(t => t != null));
            return tables;
        }

        private static DataTable ListToTable(IEnumerable items)
        {
            var table = new DataTable("Data");
            var list = items.Cast<object>().ToList();
            var first = list.FirstOrDefault(o => o != null);
            if (first == null) return table;
            var type = first.GetType();
            if (type.IsPrimitive || first is string || first is decimal || first is DateTime)
            {
                table.Columns.Add("Value", typeof(object));
                foreach (var o in list) table.Rows.Add(o);
                return table;
            }
            var props = TypeDescriptor.GetProperties(type).Cast<PropertyDescriptor>().ToList();
            foreach (var p in props) table.Columns.Add(p.Name, typeof(object));
            foreach (var o in list)
                table.Rows.Add(props.Select(p => o == null ? null : p.GetValue(o) ?? DBNull.Value).ToArray());
            return table;
        }
    }

    /// <summary>
    /// A report class compiled from a layout: a ReportDocument that also names its sections
    /// (Section2 ... Section9, the ones the program's callers reach by name).
    /// </summary>
    public class ReportClass : ReportDocument
    {
        public Section Section2 { get { return ReportDefinition.Sections["Section2"]; } }
        public Section Section3 { get { return ReportDefinition.Sections["Section3"]; } }
        public Section Section4 { get { return ReportDefinition.Sections["Section4"]; } }
        public Section Section6 { get { return ReportDefinition.Sections["Section6"]; } }
        public Section Section7 { get { return ReportDefinition.Sections["Section7"]; } }
        public Section Section8 { get { return ReportDefinition.Sections["Section8"]; } }
        public Section Section9 { get { return ReportDefinition.Sections["Section9"]; } }
    }

    public class PrintOptions
    {
        public string PrinterName { get; set; } = "";
    }

    /// <summary>The subreports of a report; one is made the first time it is named, since there is no layout.</summary>
    public class Subreports
    {
        private readonly List<ReportDocument> _list = new List<ReportDocument>();

        internal Subreports() { }

        internal IEnumerable<ReportDocument> All { get { return _list; } }

        internal void Clear() { _list.Clear(); }

        public ReportDocument this[string subreportName]
        {
            get
            {
                var doc = _list.FirstOrDefault(d => string.Equals(d.Name, subreportName, StringComparison.OrdinalIgnoreCase));
                if (doc == null)
                {
                    doc = new ReportDocument(subreportName);
                    _list.Add(doc);
                }
                return doc;
            }
        }
    }

    public class Database
    {
        private readonly DatabaseTables _tables;

        internal Database(ReportDocument owner)
        {
            _tables = new DatabaseTables(owner);
        }

        public DatabaseTables Tables { get { return _tables; } }
    }

    /// <summary>The tables of a report's database (named so that it does not hide the program's own Tables).</summary>
    public class DatabaseTables
    {
        private readonly ReportDocument _owner;

        internal DatabaseTables(ReportDocument owner) { _owner = owner; }

        public Table this[int index] { get { return new Table(_owner, index); } }
    }

    public class Table
    {
        private readonly ReportDocument _owner;
        private readonly int _index;

        internal Table(ReportDocument owner, int index)
        {
            _owner = owner;
            _index = index;
        }

        public void SetDataSource(DataTable dataTable)
        {
            _owner.SetTableSource(_index, dataTable);
        }
    }

    public class DataDefinition
    {
        private readonly SortFields _sortFields = new SortFields();

        public SortFields SortFields { get { return _sortFields; } }
    }

    public class SortFields
    {
        private readonly Dictionary<int, SortField> _fields = new Dictionary<int, SortField>();

        public SortField this[int index]
        {
            get
            {
                SortField f;
                if (!_fields.TryGetValue(index, out f)) _fields[index] = f = new SortField();
                return f;
            }
        }
    }

    public class SortField
    {
        public SortDirection SortDirection { get; set; }
    }
}
