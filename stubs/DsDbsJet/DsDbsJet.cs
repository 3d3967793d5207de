// Stand-in for the Jet database helper program (dsdbsjet.exe) that DotNetSupp writes out from its DsDbsJetExe resource:
// not the original program. GenDatabase runs it as
//   /GetTables FILE                   each table's name on its own line (CRLF), on standard output
//   /GetFields FILE TABLE             each column's name on its own line (CRLF), on standard output
//   /GetDataTable FILE TABLE XSD XML  the table as a DataTable: its schema to XSD (WriteXmlSchema), its rows to XML
// The Access file (.mdb/.accdb, an InRoads .sdb, a gINT database) is read with mdbtools (mdb-tables, mdb-schema and
// mdb-export, Debian's mdbtools package): integer columns come back as Int32, floating and currency columns as Double,
// dates as DateTime, yes/no as Boolean, the rest as text; a null stays DBNull.
using System;
using System.Collections.Generic;
using System.Data;
using System.Diagnostics;
using System.Globalization;
using System.Text;
using System.Text.RegularExpressions;

static class DsDbsJet
{
    static int Main(string[] args)
    {
        var cmd = args.Length > 0 ? args[0].ToUpperInvariant() : "";
        if (cmd == "/GETTABLES" && args.Length >= 2)
        {
            foreach (var line in Tool("mdb-tables", "-1", args[1]).Split('\n'))
                if (line.Length > 0) Console.Write(line + "\r\n");
            return 0;
        }
        if (cmd == "/GETFIELDS" && args.Length >= 3)
        {
            foreach (var col in Columns(args[1], args[2])) Console.Write(col.Key + "\r\n");
            return 0;
        }
        if (cmd == "/GETDATATABLE" && args.Length >= 5)
        {
            var tbl = Table(args[1], args[2]);
            tbl.WriteXmlSchema(args[3]);
            tbl.WriteXml(args[4]);
            return 0;
        }
        Console.Error.WriteLine("usage: dsdbsjet /GetTables FILE | /GetFields FILE TABLE | /GetDataTable FILE TABLE XSD XML");
        return 2;
    }

    // The table's columns in order, each with its type, from mdb-schema's Access dialect ("[Name]   Long Integer, ").
    static List<KeyValuePair<string, Type>> Columns(string file, string table)
    {
        var cols = new List<KeyValuePair<string, Type>>();
        foreach (Match m in Regex.Matches(Tool("mdb-schema", "--no-indexes", "--no-relations", "-T", table, file, "access"), @"^\s*\[(.+)\]\s+([^,\r\n]+)", RegexOptions.Multiline))
        {
            var type = m.Groups[2].Value.Trim();
            cols.Add(new KeyValuePair<string, Type>(m.Groups[1].Value,
                Regex.IsMatch(type, "^(Long Integer|Integer|Byte)") ? typeof(int) :
                Regex.IsMatch(type, "^(Double|Single|Currency|Numeric|Decimal)") ? typeof(double) :
                type.StartsWith("DateTime") ? typeof(DateTime) :
                type.StartsWith("Boolean") ? typeof(bool) : typeof(string)));
        }
        return cols;
    }

    static DataTable Table(string file, string table)
    {
        var tbl = new DataTable(table);
        foreach (var col in Columns(file, table)) tbl.Columns.Add(col.Key, col.Value);
        var rows = Csv(Tool("mdb-export", "-b", "strip", "-D", "%Y-%m-%d %H:%M:%S", file, table));
        for (int r = 1; r < rows.Count; r++)
        {
            var row = tbl.NewRow();
            for (int c = 0; c < tbl.Columns.Count && c < rows[r].Count; c++)
            {
                var val = rows[r][c];
                if (val == null) continue;
                var type = tbl.Columns[c].DataType;
                row[c] = type == typeof(int) ? int.Parse(val, CultureInfo.InvariantCulture) :
                    type == typeof(double) ? double.Parse(val, CultureInfo.InvariantCulture) :
                    type == typeof(DateTime) ? DateTime.Parse(val, CultureInfo.InvariantCulture) :
                    type == typeof(bool) ? (object)(val == "1" || val.Equals("true", StringComparison.OrdinalIgnoreCase)) : val;
            }
            tbl.Rows.Add(row);
        }
        return tbl;
    }

    // mdb-export's CSV: fields apart by commas, text in double quotes (a quote doubled inside); an empty field that is
    // not quoted is a null.
    static List<List<string>> Csv(string text)
    {
        var rows = new List<List<string>>(); var row = new List<string>(); var field = new StringBuilder();
        bool quoted = false, wasQuoted = false;
        for (int i = 0; i < text.Length; i++)
        {
            char ch = text[i];
            if (quoted)
            {
                if (ch != '"') field.Append(ch);
                else if (i + 1 < text.Length && text[i + 1] == '"') { field.Append('"'); i++; }
                else quoted = false;
            }
            else if (ch == '"') { quoted = true; wasQuoted = true; }
            else if (ch == ',' || ch == '\n')
            {
                row.Add(field.Length == 0 && !wasQuoted ? null : field.ToString()); field.Clear(); wasQuoted = false;
                if (ch == '\n') { rows.Add(row); row = new List<string>(); }
            }
            else if (ch != '\r') field.Append(ch);
        }
        if (field.Length > 0 || row.Count > 0) { row.Add(field.ToString()); rows.Add(row); }
        return rows;
    }

    // Runs one of the mdbtools programs and returns what it prints.
    static string Tool(string name, params string[] args)
    {
        var info = new ProcessStartInfo(name) { UseShellExecute = false, RedirectStandardOutput = true, StandardOutputEncoding = Encoding.UTF8 };
        var quoted = new List<string>();
        foreach (var a in args) quoted.Add("\"" + a.Replace("\"", "\\\"") + "\"");
        info.Arguments = string.Join(" ", quoted);
        using (var p = Process.Start(info))
        {
            var text = p.StandardOutput.ReadToEnd();
            p.WaitForExit();
            return text;
        }
    }
}
