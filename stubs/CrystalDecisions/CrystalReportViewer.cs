// Stand-in for Crystal Reports' WinForms viewer (CrystalDecisions.Windows.Forms.CrystalReportViewer).
// It shows the report's tables, one tab each with a grid of the table's rows as read from the database
// the report is logged on to. Its toolbar exports; ExportReport saves what it shows as a text file.
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Windows.Forms;
using CrystalDecisions.CrystalReports.Engine;

namespace CrystalDecisions.Windows.Forms
{
    public class CrystalReportViewer : Control
    {
        private readonly TabControl tabs = new TabControl { Dock = DockStyle.Fill };
        private readonly ToolStrip toolbar = new ToolStrip();
        private object reportSource;
        private List<DataTable> shown = new List<DataTable>();

        public CrystalReportViewer()
        {
            toolbar.Items.Add("Esporta", null, (s, e) => ExportReport());
            Controls.Add(tabs);
            Controls.Add(toolbar);
        }

        public int ActiveViewIndex { get; set; }
        public BorderStyle BorderStyle { get; set; }
        public bool DisplayGroupTree { get; set; }
        public string SelectionFormula { get; set; }
        public bool ShowCloseButton { get; set; }
        public string ViewTimeSelectionFormula { get; set; }

        public bool DisplayToolbar
        {
            get => toolbar.Visible;
            set => toolbar.Visible = value;
        }

        // A ReportDocument is shown; any other source shows nothing.
        public object ReportSource
        {
            get => reportSource;
            set
            {
                reportSource = value;
                ShowReport();
            }
        }

        // Reads the report's data again.
        public override void Refresh()
        {
            ShowReport();
            base.Refresh();
        }

        public void ExportReport()
        {
            using (var dialog = new SaveFileDialog { Filter = "Testo (*.txt)|*.txt", DefaultExt = "txt" })
            {
                if (dialog.ShowDialog(FindForm()) == DialogResult.OK)
                    File.WriteAllText(dialog.FileName, ReportDocument.ToText(shown));
            }
        }

        private void ShowReport()
        {
            tabs.TabPages.Clear();
            shown = (reportSource as ReportDocument)?.ReadTables() ?? new List<DataTable>();
            foreach (var data in shown)
            {
                var page = new TabPage(data.TableName);
                page.Controls.Add(new DataGridView
                {
                    Dock = DockStyle.Fill,
                    ReadOnly = true,
                    AllowUserToAddRows = false,
                    AllowUserToDeleteRows = false,
                    DataSource = data
                });
                tabs.TabPages.Add(page);
            }
        }
    }
}
