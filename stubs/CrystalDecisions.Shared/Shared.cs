// Stand-in for the Crystal Reports assembly CrystalDecisions.Shared (parameters and export options).
// Written from the calls that the program makes; it holds the values it is given and nothing more.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;

namespace CrystalDecisions.Shared
{
    public enum ParameterValueKind
    {
        NumberParameter,
        StringParameter
    }

    /// <summary>A value given to a report parameter.</summary>
    public abstract class ParameterValue
    {
    }

    public class ParameterDiscreteValue : ParameterValue
    {
        public object Value { get; set; }

        public override string ToString() { return Convert.ToString(Value); }
    }

    public class ParameterValues : CollectionBase
    {
        public void Add(ParameterValue value) { List.Add(value); }

        public override string ToString()
        {
            return string.Join(", ", InnerList.Cast<ParameterValue>().Select(v => v.ToString()));
        }
    }

    public class ParameterField
    {
        private readonly ParameterValues _currentValues = new ParameterValues();
        private readonly ParameterValues _defaultValues = new ParameterValues();

        public string ParameterFieldName { get; set; }
        /// <summary>The parameter's name, the same as ParameterFieldName.</summary>
        public string Name { get { return ParameterFieldName; } set { ParameterFieldName = value; } }
        public bool HasCurrentValue { get; set; }
        public ParameterValues DefaultValues { get { return _defaultValues; } }
        public ParameterValueKind ParameterValueType { get; set; }
        /// <summary>Name of the subreport the parameter belongs to; empty for the main report.</summary>
        public string ReportName { get; set; } = "";
        public ParameterValues CurrentValues { get { return _currentValues; } }
    }

    public class ParameterFields : CollectionBase
    {
        public int Add(ParameterField field) { return List.Add(field); }
    }

    /// <summary>Where a report that reads the database itself connects; the values are only remembered.</summary>
    public class ConnectionInfo
    {
        internal string ServerName { get; private set; }
        internal string DatabaseName { get; private set; }
        internal string UserID { get; private set; }
        internal string Password { get; private set; }

        public void SetConnection(string server, string database, string user, string password)
        {
            ServerName = server;
            DatabaseName = database;
            UserID = user;
            Password = password;
        }
    }

    public class DataSourceConnections
    {
        private readonly List<ConnectionInfo> _connections = new List<ConnectionInfo>();

        /// <summary>The connection at that place; one is made the first time it is named (there is no layout).</summary>
        public ConnectionInfo this[int index]
        {
            get
            {
                while (_connections.Count <= index) _connections.Add(new ConnectionInfo());
                return _connections[index];
            }
        }
    }

    public enum ExportFormatType
    {
        WordForWindows,
        Excel,
        PortableDocFormat
    }

    public enum ExportDestinationType
    {
        DiskFile
    }

    public interface IExportDestinationOptions { }
    public interface IExportFormatOptions { }

    public class DiskFileDestinationOptions : IExportDestinationOptions
    {
        public string DiskFileName { get; set; }
    }

    public class ExcelFormatOptions : IExportFormatOptions { }

    public class ExportOptions
    {
        public ExportDestinationType ExportDestinationType { get; set; }
        public ExportFormatType ExportFormatType { get; set; }
        public IExportDestinationOptions ExportDestinationOptions { get; set; }
        public IExportFormatOptions ExportFormatOptions { get; set; }
    }

    public enum Alignment
    {
        HorizontalCenterAlign
    }

    public enum SortDirection
    {
        AscendingOrder,
        DescendingOrder
    }
}
