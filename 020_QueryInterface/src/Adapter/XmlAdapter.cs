/*
 * Converts a DataTable to the root/row XML shape and back. ToXml writes each cell as its ToString
 * text, so a DBNull cell becomes an empty element. FromXml creates only string columns, so a round
 * trip turns typed columns into text.
 */
using System.Data;
using System.Text;
using System.Xml;

namespace QueryInterface.Adapter
{
    /// <summary>
    /// HIS接口的XML格式：&lt;root&gt;下每个 &lt;row&gt; 为一行，行内每个元素为一列（元素名即列名，文本即值）。
    /// </summary>
    public class XmlAdapter
    {
        public string ToXml(DataTable dt)
        {
            var sb = new StringBuilder();
            // Without this setting the writer would put an <?xml ?> declaration before <root>.
            var settings = new XmlWriterSettings() { OmitXmlDeclaration = true };
            using (var writer = XmlWriter.Create(sb, settings))
            {
                writer.WriteStartElement("root");
                foreach (DataRow dr in dt.Rows)
                {
                    writer.WriteStartElement("row");
                    foreach (DataColumn dc in dt.Columns)
                    {
                        writer.WriteElementString(dc.ColumnName, dr[dc].ToString());
                    }
                    writer.WriteEndElement();
                }
                writer.WriteEndElement();
            }
            // The builder is read only after the using block has disposed the writer, which
            // flushes the closing tags into it.
            return sb.ToString();
        }

        /// <summary>
        /// 列按出现的先后加入，所有值为字符串；某行缺少的列取空串
        /// </summary>
        public DataTable FromXml(string xml)
        {
            var dt = new DataTable();
            var doc = new XmlDocument();
            // Malformed or empty input makes LoadXml throw XmlException before any table is built.
            doc.LoadXml(xml);
            // The "*" selector takes every child element whatever its name, so rows need not be
            // called row. Text and comment nodes are skipped.
            var rows = doc.DocumentElement.SelectNodes("*");
            // The first pass collects the union of column names before any row is added. For rows
            // <a>1</a> and <b>2</b>, the columns are a and b; the first row gets b = "" and the
            // second gets a = "".
            foreach (XmlNode row in rows)
            {
                foreach (XmlNode field in row.SelectNodes("*"))
                {
                    if (!dt.Columns.Contains(field.Name))
                        dt.Columns.Add(field.Name).DefaultValue = "";
                }
            }
            foreach (XmlNode row in rows)
            {
                DataRow dr = dt.NewRow();
                foreach (XmlNode field in row.SelectNodes("*"))
                {
                    // If a row repeats an element name, the last occurrence overwrites the earlier
                    // ones.
                    dr[field.Name] = field.InnerText;
                }
                dt.Rows.Add(dr);
            }
            return dt;
        }
    }
}
