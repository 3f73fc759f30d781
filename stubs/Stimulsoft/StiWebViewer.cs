// Stand-in for Stimulsoft's web report viewer (a report renderer that is not served here).
// A plain web control: it keeps the settings that the page sets and renders each table of the
// report it is given as an HTML table, with a button that has the browser print the page.
using System.Data;
using System.Web;
using System.Web.UI;
using System.Web.UI.WebControls;

namespace Stimulsoft.Report.Web
{
    public enum StiContentAlignment { Center }

    public enum StiPrintMode { Pdf }

    public enum StiWebViewMode { WholeReport }

    public class StiWebViewer : WebControl
    {
        public StiWebViewer() : base(HtmlTextWriterTag.Div) { }

        public StiContentAlignment ContentAlignment { get; set; }
        public StiPrintMode PrintMode { get; set; }
        public StiWebViewMode ViewMode { get; set; }
        public string GlobalizationFile { get; set; }

        // The report: its name is the title, each table one part, in order.
        public DataSet Report { get; set; }

        protected override void AddAttributesToRender(HtmlTextWriter writer)
        {
            base.AddAttributesToRender(writer);
            writer.AddStyleAttribute(HtmlTextWriterStyle.Overflow, "auto");
            writer.AddStyleAttribute(HtmlTextWriterStyle.TextAlign, ContentAlignment == StiContentAlignment.Center ? "center" : "left");
        }

        public override void RenderBeginTag(HtmlTextWriter writer)
        {
            // Printing shows the whole report, not the scrolled box.
            writer.Write("<style type=\"text/css\">@media print { #" + ClientID + " { width:auto !important; height:auto !important; overflow:visible !important; } .StiImprimir { display:none; } }</style>");
            base.RenderBeginTag(writer);
        }

        protected override void RenderContents(HtmlTextWriter writer)
        {
            writer.Write("<input type=\"button\" class=\"StiImprimir\" value=\"Imprimir\" onclick=\"window.print();\" />");
            if (Report == null) return;
            if (!string.IsNullOrEmpty(Report.DataSetName) && Report.DataSetName != "NewDataSet")
                writer.Write("<h3>" + HttpUtility.HtmlEncode(Report.DataSetName) + "</h3>");
            foreach (DataTable tabela in Report.Tables)
            {
                writer.Write("<table border=\"1\" cellspacing=\"0\" cellpadding=\"3\" style=\"border-collapse:collapse; margin:10px auto;\">");
                writer.Write("<caption>" + HttpUtility.HtmlEncode(tabela.TableName) + "</caption>");
                // A single column named as its table needs no header: the caption names it.
                if (tabela.Columns.Count != 1 || tabela.Columns[0].ColumnName != tabela.TableName)
                {
                    writer.Write("<tr>");
                    foreach (DataColumn coluna in tabela.Columns)
                        writer.Write("<th>" + HttpUtility.HtmlEncode(coluna.Caption) + "</th>");
                    writer.Write("</tr>");
                }
                foreach (DataRow linha in tabela.Rows)
                {
                    writer.Write("<tr>");
                    foreach (DataColumn coluna in tabela.Columns)
                        writer.Write("<td>" + HttpUtility.HtmlEncode(System.Convert.ToString(linha[coluna])) + "</td>");
                    writer.Write("</tr>");
                }
                writer.Write("</table>");
            }
        }
    }
}
