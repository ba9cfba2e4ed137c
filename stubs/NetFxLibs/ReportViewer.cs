// Stand-in for Microsoft.Reporting.WinForms (ReportViewer), not the real renderer: it binds the data sources named in
// the .rdlc to the report and shows their rows as plain text in the control.
using System.Collections;
using System.Collections.ObjectModel;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using System.Xml.Linq;

namespace Microsoft.Reporting.WinForms
{
    public class ReportDataSource
    {
        public ReportDataSource(string name, object value) { Name = name; Value = value; }
        public string Name { get; set; }
        public object Value { get; set; }
    }

    public class LocalReport
    {
        public string ReportPath { get; set; }
        public string DisplayName { get; set; }
        public Collection<ReportDataSource> DataSources { get; } = new Collection<ReportDataSource>();

        // Text of the report: each dataset the .rdlc declares, with the fields it lists, one line a row.
        public string Render()
        {
            var sb = new StringBuilder(DisplayName).AppendLine();
            var report = XDocument.Load(ReportPath);
            XNamespace ns = report.Root.Name.Namespace;
            foreach (var dataSet in report.Descendants(ns + "DataSet"))
            {
                var source = DataSources.FirstOrDefault(d => d.Name == (string)dataSet.Attribute("Name"));
                if (source == null) throw new System.InvalidOperationException("Data source missing: " + (string)dataSet.Attribute("Name"));
                var fields = dataSet.Descendants(ns + "DataField").Select(f => f.Value).ToList();
                foreach (var row in (IEnumerable)source.Value)
                    sb.AppendLine(string.Join(" | ", fields.Select(f => row.GetType().GetProperty(f)?.GetValue(row, null))));
            }
            return sb.ToString();
        }
    }

    public class ReportViewer : UserControl
    {
        readonly TextBox text = new TextBox { Multiline = true, ReadOnly = true, Dock = DockStyle.Fill, ScrollBars = ScrollBars.Both };
        public ReportViewer() { Controls.Add(text); }
        public LocalReport LocalReport { get; } = new LocalReport();
        public void RefreshReport() { text.Text = LocalReport.Render(); }
    }
}
