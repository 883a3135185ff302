// Stand-in for hh.exe, Windows' HTML Help viewer, which the program starts as "hh.exe <folder>\help.chm".
// It opens a plain window on the compiled help file that lists the pages and files it holds (read from the
// file's directory; pages are not rendered), or says that the file is missing.
using System;
using System.Collections.Generic;
using System.IO;
using System.Text;
using System.Windows.Forms;

static class Program
{
    [STAThread]
    static int Main(string[] args)
    {
        // The viewer takes its whole command line as the file name, written with backslashes.
        string file = string.Join(" ", args).Replace('\\', Path.DirectorySeparatorChar);
        // Process.Start under Mono drops the backslash of an unquoted "<folder>\help.chm" ("<folder>help.chm"): a
        // name not found is read as the longest existing folder it starts with, then the file name.
        for (int i = file.Length - 1; i > 0 && !File.Exists(file); i--)
            if (Directory.Exists(file.Substring(0, i))) { file = Path.Combine(file.Substring(0, i), file.Substring(i)); break; }
        if (!File.Exists(file))
        {
            MessageBox.Show("Cannot open the file: " + file + "\nThe file is missing.", "HTML Help", MessageBoxButtons.OK, MessageBoxIcon.Error);
            return 1;
        }
        List<string> topics = Topics(File.ReadAllBytes(file));
        if (topics == null)
        {
            MessageBox.Show("Cannot open the file: " + file + "\nIt is not a compiled help file.", "HTML Help", MessageBoxButtons.OK, MessageBoxIcon.Error);
            return 1;
        }
        var list = new ListBox { Dock = DockStyle.Fill };
        list.Items.AddRange(topics.ToArray());
        var form = new Form { Text = Path.GetFileName(file) + " - HTML Help", Width = 500, Height = 400 };
        form.Controls.Add(list);
        Application.Run(form);
        return 0;
    }

    /// <summary>The names in a compiled help file's directory (ITSF header, ITSP directory header, PMGL listing
    /// chunks), leaving out folders and the internal "/#" and "/$" files; null if b is not such a file.</summary>
    static List<string> Topics(byte[] b)
    {
        if (b.Length < 0x60 || Encoding.ASCII.GetString(b, 0, 4) != "ITSF") return null;
        int dir = (int)BitConverter.ToInt64(b, 0x48);
        int chunkSize = BitConverter.ToInt32(b, dir + 0x10), chunks = dir + BitConverter.ToInt32(b, dir + 8);
        var names = new List<string>();
        for (int c = BitConverter.ToInt32(b, dir + 0x20); c >= 0; )
        {
            int p = chunks + c * chunkSize, end = p + chunkSize - BitConverter.ToInt32(b, p + 4);
            for (int i = p + 0x14; i < end; )
            {
                int n = (int)EncInt(b, ref i);
                string name = Encoding.UTF8.GetString(b, i, n);
                i += n;
                EncInt(b, ref i); EncInt(b, ref i); EncInt(b, ref i); // section, offset, length
                if (name.StartsWith("/") && !name.StartsWith("/#") && !name.StartsWith("/$") && !name.EndsWith("/")) names.Add(name);
            }
            c = BitConverter.ToInt32(b, p + 0x10);
        }
        return names;
    }

    /// <summary>A variable-length number: 7 bits a byte, most significant first, the high bit set on all but the last.</summary>
    static long EncInt(byte[] b, ref int i)
    {
        long v = 0;
        byte x;
        do { x = b[i++]; v = (v << 7) | (x & 0x7fL); } while (x >= 0x80);
        return v;
    }
}
