// Stand-in for the Excel.Application COM server reached by CreateObject("Excel.Application"):
// workbooks whose cells are kept as plain text beside the workbook path (<workbook>.cells.txt,
// one line per cell "A1<TAB>value").
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Runtime.InteropServices;

namespace ComServers
{
    [ProgId("Excel.Application")]
    public class ExcelApplication
    {
        public ExcelApplication()
        {
            Workbooks = new ExcelWorkbooks();
        }

        public ExcelWorkbooks Workbooks { get; private set; }

        public void Quit()
        {
        }
    }

    public class ExcelWorkbooks
    {
        /// <summary>Opens the workbook at path. Its sheet starts empty: the stand-in reads no workbook file.</summary>
        public ExcelWorkbook Open(string Filename)
        {
            return new ExcelWorkbook(Filename);
        }
    }

    public class ExcelWorkbook
    {
        private readonly string path;
        private readonly ExcelWorksheet sheet = new ExcelWorksheet();

        internal ExcelWorkbook(string path)
        {
            this.path = path;
        }

        private string CellsPath
        {
            get { return path + ".cells.txt"; }
        }

        /// <summary>Sheet Index (1-based). The stand-in workbook has one sheet.</summary>
        public ExcelWorksheet Worksheets(object Index)
        {
            if (Convert.ToInt32(Index) != 1) throw new ArgumentOutOfRangeException("Index");
            return sheet;
        }

        /// <summary>Writes the cells set so far to the workbook path + ".cells.txt", replacing that file.</summary>
        public void Save()
        {
            var lines = new List<string>();
            foreach (KeyValuePair<string, string> c in sheet.Cells) lines.Add(c.Key + "\t" + c.Value);
            File.WriteAllLines(CellsPath, lines);
        }

        public void Close()
        {
        }
    }

    public class ExcelWorksheet
    {
        internal readonly Dictionary<string, string> Cells = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);

        /// <summary>The cell at an A1-style address such as "C7".</summary>
        public ExcelRange Range(string Cell1)
        {
            return new ExcelRange(this, Cell1.ToUpperInvariant());
        }
    }

    public class ExcelRange
    {
        private readonly ExcelWorksheet sheet;
        private readonly string address;

        internal ExcelRange(ExcelWorksheet sheet, string address)
        {
            this.sheet = sheet;
            this.address = address;
        }

        /// <summary>The cell's text; numbers are written with the invariant culture.</summary>
        public object Value
        {
            get { string v; return sheet.Cells.TryGetValue(address, out v) ? v : null; }
            set { sheet.Cells[address] = Convert.ToString(value, CultureInfo.InvariantCulture); }
        }
    }
}
