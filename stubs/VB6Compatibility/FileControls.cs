// Stand-in for the VB6 compatibility file controls (Microsoft.VisualBasic.Compatibility.VB6
// DriveListBox, DirListBox, FileListBox): list boxes filled from this machine's drives and folders.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;

namespace Microsoft.VisualBasic.Compatibility.VB6
{
    /// <summary>Drop-down list of this machine's drives; starts on the drive of the current folder.</summary>
    public class DriveListBox : ComboBox
    {
        public DriveListBox()
        {
            DropDownStyle = ComboBoxStyle.DropDownList;
            foreach (DriveInfo d in DriveInfo.GetDrives()) Items.Add(d.Name);
            Drive = Directory.GetCurrentDirectory();
        }

        /// <summary>Root of the selected drive. Setting it selects the drive the given path lies on.</summary>
        public string Drive
        {
            get { return SelectedIndex < 0 ? "" : (string)Items[SelectedIndex]; }
            set
            {
                string best = Items.Cast<string>().Where(n => value.StartsWith(n, StringComparison.OrdinalIgnoreCase))
                                   .OrderByDescending(n => n.Length).FirstOrDefault();
                if (best == null) throw new IOException("Device unavailable: " + value);
                SelectedItem = best;
            }
        }
    }

    /// <summary>List of the folders above Path and the folders in it; double-click enters a folder.</summary>
    public class DirListBox : ListBox
    {
        private string path = "";
        private readonly List<string> dirs = new List<string>();

        /// <summary>Raised when Path changes.</summary>
        public event EventHandler Change;

        public DirListBox()
        {
            Path = Directory.GetCurrentDirectory();
        }

        public string Path
        {
            get { return path; }
            set
            {
                if (value == path) return;
                string[] subs = Directory.GetDirectories(value);
                path = value;
                Items.Clear();
                dirs.Clear();
                // The folders above: each prefix of the path that ends before a separator.
                for (int i = 0; i < value.Length - 1; i++)
                    if (value[i] == '/' || value[i] == '\\')
                        Add(value.Substring(0, i == 0 || value[i - 1] == ':' ? i + 1 : i));
                Add(value);
                int level = dirs.Count;
                foreach (string s in subs.OrderBy(s => s, StringComparer.OrdinalIgnoreCase))
                {
                    dirs.Add(s);
                    Items.Add(new string(' ', 2 * level) + System.IO.Path.GetFileName(s));
                }
                Change?.Invoke(this, EventArgs.Empty);
            }
        }

        private void Add(string dir)
        {
            string trimmed = dir.TrimEnd('/', '\\');
            string name = trimmed.Substring(trimmed.LastIndexOfAny(new[] { '/', '\\' }) + 1);
            Items.Add(new string(' ', 2 * dirs.Count) + (name == "" ? dir : name));
            dirs.Add(dir);
        }

        protected override void OnDoubleClick(EventArgs e)
        {
            if (SelectedIndex >= 0) Path = dirs[SelectedIndex];
            base.OnDoubleClick(e);
        }
    }

    /// <summary>Sorted list of the names of the files in Path that match Pattern ("*.txt;*.rtf").</summary>
    public class FileListBox : ListBox
    {
        private string path = Directory.GetCurrentDirectory();
        private string pattern = "*.*";

        public FileListBox()
        {
            Fill();
        }

        public string Path
        {
            get { return path; }
            set { path = value; Fill(); }
        }

        public string Pattern
        {
            get { return pattern; }
            set { pattern = value; Fill(); }
        }

        /// <summary>Name of the selected file, or "" when none is selected.</summary>
        public string FileName
        {
            get { return SelectedIndex < 0 ? "" : (string)Items[SelectedIndex]; }
        }

        private void Fill()
        {
            IEnumerable<string> names = pattern.Split(';').Where(p => p.Trim() != "")
                .SelectMany(p => Directory.GetFiles(path, p.Trim())).Select(System.IO.Path.GetFileName)
                .Distinct().OrderBy(n => n, StringComparer.OrdinalIgnoreCase);
            Items.Clear();
            foreach (string n in names) Items.Add(n);
        }
    }
}
