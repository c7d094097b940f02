// Stand-in for the Crystal Reports viewer control (CrystalDecisions.Windows.Forms.CrystalReportViewer).
// There is no page renderer: the viewer shows the report it is given as its parameter values (the report's own and
// those of ParameterFieldInfo) above a grid with its data. Its children are, in this order, a PageView holding a
// TabControl with one tab per report part, the toolbar (Export, then Print) and a status bar, as the forms that walk
// them expect: they hide the children ahead of the PageView and take the second child as the toolbar.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using CrystalDecisions.CrystalReports.Engine;
using CrystalDecisions.Shared;

namespace CrystalDecisions.Windows.Forms
{
    public enum ToolPanelViewType
    {
        None
    }

    /// <summary>The page area of the viewer.</summary>
    public class PageView : Control
    {
    }

    public class CrystalReportViewer : UserControl
    {
        private readonly ToolStrip _toolbar = new ToolStrip();
        private readonly ToolStripButton _printButton = new ToolStripButton("Print");
        private readonly ToolStripButton _exportButton = new ToolStripButton("Export");
        private readonly PageView _pageView = new PageView();
        private readonly TabControl _tabs = new TabControl();
        private readonly StatusBar _statusBar = new StatusBar();
        private object _reportSource;
        private ParameterFields _parameterFieldInfo;
        private int _zoom = 100;

        public CrystalReportViewer()
        {
            _toolbar.Dock = DockStyle.None;
            _toolbar.Items.Add(_exportButton);
            _toolbar.Items.Add(_printButton);
            _printButton.Click += (s, e) => PrintReport();
            _exportButton.Click += (s, e) => ExportReport();
            _tabs.Dock = DockStyle.Fill;
            _pageView.Controls.Add(_tabs);
            Controls.Add(_pageView);
            Controls.Add(_toolbar);
            Controls.Add(_statusBar);
            ShowReport();
        }

        /// <summary>The ReportDocument to show, or Nothing.</summary>
        [DefaultValue(null)]
        public object ReportSource
        {
            get { return _reportSource; }
            set
            {
                _reportSource = value;
                ShowReport();
            }
        }

        /// <summary>Parameter values the viewer passes to the report; shown above the data.</summary>
        [DefaultValue(null)]
        public ParameterFields ParameterFieldInfo
        {
            get { return _parameterFieldInfo; }
            set
            {
                _parameterFieldInfo = value;
                ShowReport();
            }
        }

        public int ActiveViewIndex { get; set; } = -1;
        public int CachedPageNumberPerDoc { get; set; } = 10;
        public bool ShowCloseButton { get; set; } = true;
        public bool ShowCopyButton { get; set; } = true;
        public bool ShowGroupTreeButton { get; set; } = true;
        public bool ShowLogo { get; set; } = true;
        public bool ShowParameterPanelButton { get; set; } = true;
        public bool ShowRefreshButton { get; set; } = true;
        public bool ShowTextSearchButton { get; set; } = true;
        public bool ShowPageNavigateButtons { get; set; } = true;
        public bool ShowGotoPageButton { get; set; } = true;
        public bool EnableDrillDown { get; set; } = true;
        public bool DisplayBackgroundEdge { get; set; } = true;
        public ToolPanelViewType ToolPanelView { get; set; }

        /// <summary>Zoom in percent; 1 (page width) and 2 (whole page) show the text at its normal size.</summary>
        public void Zoom(int zoomLevel)
        {
            _zoom = zoomLevel <= 2 ? 100 : zoomLevel;
            ApplyZoom();
        }

        public void ShowFirstPage()
        {
            if (_tabs.TabPages.Count > 0) _tabs.SelectedIndex = 0;
        }

        /// <summary>Places the page view between the toolbar and the status bar.</summary>
        protected override void OnLayout(LayoutEventArgs e)
        {
            base.OnLayout(e);
            var area = ClientRectangle;
            int top = area.Top, bottom = area.Bottom;
            if (_toolbar.Visible)
            {
                _toolbar.SetBounds(area.Left, area.Top, area.Width, _toolbar.PreferredSize.Height);
                top = _toolbar.Bottom;
            }
            if (_statusBar.Visible)
            {
                _statusBar.SetBounds(area.Left, area.Bottom - _statusBar.Height, area.Width, _statusBar.Height);
                bottom = _statusBar.Top;
            }
            _pageView.SetBounds(area.Left, top, area.Width, Math.Max(0, bottom - top));
        }

        private ReportDocument Document { get { return _reportSource as ReportDocument; } }

        private void ShowReport()
        {
            _tabs.TabPages.Clear();
            var doc = Document;
            _toolbar.Enabled = doc != null;
            if (doc == null)
            {
                _statusBar.Text = "";
                return;
            }
            var rows = AddPage(doc, doc.Name, ViewerParameters());
            foreach (var sub in doc.OpenedSubreports)
                rows += AddPage(sub, sub.Name, Enumerable.Empty<KeyValuePair<string, string>>());
            _statusBar.Text = "Records: " + rows;
            ApplyZoom();
        }

        /// <summary>The viewer's ParameterFieldInfo values, shown with the report's own.</summary>
        private IEnumerable<KeyValuePair<string, string>> ViewerParameters()
        {
            if (_parameterFieldInfo == null) yield break;
            foreach (ParameterField f in _parameterFieldInfo)
            {
                string name = string.IsNullOrEmpty(f.ReportName) ? f.ParameterFieldName : f.ReportName + ": " + f.ParameterFieldName;
                yield return new KeyValuePair<string, string>(name, f.CurrentValues.ToString());
            }
        }

        private int AddPage(ReportDocument doc, string title, IEnumerable<KeyValuePair<string, string>> extraParameters)
        {
            var page = new TabPage(title);
            var lines = doc.ParameterValues.Select(p => p.Key + " = " + ReportText.ValueText(p.Value))
                .Concat(extraParameters.Select(p => p.Key + " = " + p.Value)).ToArray();
            var grid = new DataGridView
            {
                Dock = DockStyle.Fill,
                ReadOnly = true,
                AllowUserToAddRows = false,
                AllowUserToDeleteRows = false,
                AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.DisplayedCells
            };
            var tables = doc.GetTables();
            DataTable data = tables.Count == 1 ? tables[0] : Merge(tables);
            grid.DataSource = data;
            var parameters = new TextBox
            {
                Dock = DockStyle.Top,
                Multiline = true,
                ReadOnly = true,
                ScrollBars = ScrollBars.Vertical,
                Text = string.Join(Environment.NewLine, lines),
                Height = Math.Min(120, (lines.Length + 1) * 16)
            };
            page.Controls.Add(grid);
            page.Controls.Add(parameters);
            _tabs.TabPages.Add(page);
            return data.Rows.Count;
        }

        /// <summary>Several tables in one grid: the rows of each, one after the other, under the union of their columns.</summary>
        private static DataTable Merge(List<DataTable> tables)
        {
            var merged = new DataTable();
            foreach (var t in tables)
            {
                foreach (DataColumn c in t.Columns)
                    if (!merged.Columns.Contains(c.ColumnName)) merged.Columns.Add(c.ColumnName, typeof(object));
                foreach (DataRow r in t.Rows)
                {
                    if (r.RowState == DataRowState.Deleted) continue;
                    var row = merged.NewRow();
                    foreach (DataColumn c in t.Columns) row[c.ColumnName] = r[c];
                    merged.Rows.Add(row);
                }
            }
            return merged;
        }

        private void ApplyZoom()
        {
            float size = Font.Size * _zoom / 100f;
            foreach (TabPage page in _tabs.TabPages)
                foreach (Control c in page.Controls)
                {
                    c.Font = new Font(Font.FontFamily, size);
                    var grid = c as DataGridView;
                    if (grid != null) grid.DefaultCellStyle.Font = c.Font;
                }
        }

        /// <summary>The Print button: the report, with the viewer's parameter values, goes to the printer.</summary>
        private void PrintReport()
        {
            var doc = Document;
            if (doc == null) return;
            using (var dialog = new PrintDialog { UseEXDialog = true })
            {
                if (dialog.ShowDialog(this) != DialogResult.OK) return;
                CopyViewerParameters(doc);
                doc.PrintToPrinter(dialog.PrinterSettings, dialog.PrinterSettings.DefaultPageSettings, false);
            }
        }

        /// <summary>The Export button: the report is written to the file the user picks.</summary>
        private void ExportReport()
        {
            var doc = Document;
            if (doc == null) return;
            using (var dialog = new SaveFileDialog { Filter = "PDF (*.pdf)|*.pdf|Excel (*.xls)|*.xls|Word (*.doc)|*.doc", FileName = doc.Name })
            {
                if (dialog.ShowDialog(this) != DialogResult.OK) return;
                var formats = new[] { ExportFormatType.PortableDocFormat, ExportFormatType.Excel, ExportFormatType.WordForWindows };
                CopyViewerParameters(doc);
                doc.ExportToDisk(formats[Math.Max(0, dialog.FilterIndex - 1)], dialog.FileName);
            }
        }

        private void CopyViewerParameters(ReportDocument doc)
        {
            if (_parameterFieldInfo == null) return;
            foreach (ParameterField f in _parameterFieldInfo)
            {
                if (string.IsNullOrEmpty(f.ReportName))
                    doc.SetParameterValue(f.ParameterFieldName, f.CurrentValues);
                else
                    doc.SetParameterValue(f.ParameterFieldName, f.CurrentValues, f.ReportName);
            }
        }
    }
}
