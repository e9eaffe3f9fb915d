// Stand-in for ACRptEngineX.ACRptEngine, the ActiveX report engine that 014_Warehouse (frmBooking.AllRowsAndBillPrint) and 004_OBVATOR
// (frmDisinfection, frmNewCheckQCGather) hand variables and ADO recordsets to and then preview through a designed
// report file (.apt). The designer's layout is not rebuilt: the engine keeps what it is given and Preview shows it
// plainly in a print preview window (the report file's name as title, the variables as "name: value" lines, each data
// set as a table) from which it can be printed.
using System;
using System.Collections.Generic;
using System.Linq;
using StandIn.Reports;

namespace ACRptEngineX
{
    public class ACRptEngine
    {
        readonly List<KeyValuePair<string, object>> variables = new List<KeyValuePair<string, object>>();
        readonly List<KeyValuePair<string, Tuple<string[], List<string[]>>>> dataSets = new List<KeyValuePair<string, Tuple<string[], List<string[]>>>>();
        string reportFile = "";

        public void AddVariable(string Name, object Value)
        {
            variables.RemoveAll(v => v.Key == Name);
            variables.Add(new KeyValuePair<string, object>(Name, Value));
        }

        // DataSet: an ADO recordset; its rows are read now, from the first.
        public void AddDataSet(string Name, object DataSet)
        {
            dynamic rs = DataSet;
            int n = rs.Fields.Count, count = rs.RecordCount;
            var names = new string[n];
            for (int i = 0; i < n; i++) names[i] = rs.Fields[i].Name;
            var rows = new List<string[]>();
            if (count > 0) rs.MoveFirst();
            for (int r = 0; r < count; r++)
            {
                var row = new string[n];
                for (int i = 0; i < n; i++) row[i] = Convert.ToString(rs.Fields[i].Value);
                rows.Add(row);
                rs.MoveNext();
            }
            dataSets.RemoveAll(d => d.Key == Name);
            dataSets.Add(new KeyValuePair<string, Tuple<string[], List<string[]>>>(Name, Tuple.Create(names, rows)));
        }

        public void SetReportFile(string FileName) { reportFile = FileName ?? ""; }

        public void Preview()
        {
            var name = reportFile.Split('\\', '/').Last();
            var doc = new PlainReport(name.Contains('.') ? name.Substring(0, name.LastIndexOf('.')) : name);
            doc.Line(doc.DocumentName, true);
            foreach (var v in variables) doc.Line(v.Key + ": " + Convert.ToString(v.Value));
            foreach (var d in dataSets) doc.Table(d.Value.Item1, d.Value.Item2);
            doc.Preview();
        }
    }
}
