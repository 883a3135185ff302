// Stands in for Autodesk.AutoCAD.EditorInput: the command-line editor. Prompts are written to standard
// output and answered one line each from Editor.Input (standard input unless the host sets another reader):
//   point "x,y[,z]"; number; string; keyword; entity "last" or a handle (hex, as the host lists it);
//   selection "all", "last" or handles separated by spaces; an empty line answers the default keyword where one is set, else None/Error; end of input Cancel.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text.RegularExpressions;
using Autodesk.AutoCAD.ApplicationServices;
using Autodesk.AutoCAD.DatabaseServices;
using Autodesk.AutoCAD.Geometry;

namespace Autodesk.AutoCAD.EditorInput
{
    public enum PromptStatus { None = 5000, Keyword = -5005, Error = -5001, Cancel = -5002, OK = 5100 }

    public class KeywordCollection : IEnumerable
    {
        readonly List<string> words = new List<string>();
        public void Add(string globalName) => words.Add(globalName);
        public string Default { get; set; }
        internal string Match(string s) => words.FirstOrDefault(w => string.Equals(w, s, StringComparison.OrdinalIgnoreCase));
        public IEnumerator GetEnumerator() => words.GetEnumerator();
    }

    public class PromptOptions
    {
        public PromptOptions(string message) { Message = message; }
        public string Message { get; set; }
        public KeywordCollection Keywords { get; } = new KeywordCollection();
        public bool AllowNone { get; set; }
    }
    public class PromptPointOptions : PromptOptions
    {
        public PromptPointOptions(string message) : base(message) { }
        public bool UseBasePoint { get; set; }
        public Point3d BasePoint { get; set; }
    }
    public class PromptEntityOptions : PromptOptions
    {
        internal readonly List<Tuple<Type, bool>> Allowed = new List<Tuple<Type, bool>>();
        internal string RejectMessage;
        public PromptEntityOptions(string message) : base(message) { }
        public void SetRejectMessage(string message) => RejectMessage = message;
        /// <summary>
        /// AutoCAD throws here unless SetRejectMessage was called first, but this stub accepts the
        /// call in any order.
        /// </summary>
        public void AddAllowedClass(Type type, bool exactMatch) => Allowed.Add(Tuple.Create(type, exactMatch));
    }
    public class PromptStringOptions : PromptOptions { public PromptStringOptions(string message) : base(message) { } public bool AllowSpaces { get; set; } }
    public class PromptKeywordOptions : PromptOptions { public PromptKeywordOptions(string message) : base(message) { } }
    public class PromptIntegerOptions : PromptOptions
    {
        public PromptIntegerOptions(string message) : base(message) { }
        public bool AllowZero { get; set; } = true;
        public bool AllowNegative { get; set; } = true;
    }
    public class PromptDoubleOptions : PromptOptions { public PromptDoubleOptions(string message) : base(message) { } }
    public class PromptSelectionOptions
    {
        public string MessageForAdding { get; set; }
        public bool AllowDuplicates { get; set; }
    }

    public class PromptResult
    {
        internal PromptResult(PromptStatus status, string s) { Status = status; StringResult = s; }
        public PromptStatus Status { get; }
        public string StringResult { get; }
    }
    public class PromptPointResult : PromptResult { internal PromptPointResult(PromptStatus st, string s, Point3d v) : base(st, s) { Value = v; } public Point3d Value { get; } }
    public class PromptEntityResult : PromptResult { internal PromptEntityResult(PromptStatus st, ObjectId id) : base(st, null) { ObjectId = id; } public ObjectId ObjectId { get; } }
    public class PromptIntegerResult : PromptResult { internal PromptIntegerResult(PromptStatus st, string s, int v) : base(st, s) { Value = v; } public int Value { get; } }
    public class PromptDoubleResult : PromptResult { internal PromptDoubleResult(PromptStatus st, string s, double v) : base(st, s) { Value = v; } public double Value { get; } }
    public class PromptSelectionResult
    {
        internal PromptSelectionResult(PromptStatus st, SelectionSet ss) { Status = st; Value = ss; }
        public PromptStatus Status { get; }
        public SelectionSet Value { get; }
    }

    public class SelectedObject { internal SelectedObject(ObjectId id) { ObjectId = id; } public ObjectId ObjectId { get; } }

    public class SelectionSet : IEnumerable
    {
        readonly ObjectId[] ids;
        internal SelectionSet(IEnumerable<ObjectId> ids) { this.ids = ids.ToArray(); }
        public int Count => ids.Length;
        public ObjectId[] GetObjectIds() => (ObjectId[])ids.Clone();
        public IEnumerator GetEnumerator() => ids.Select(i => new SelectedObject(i)).GetEnumerator();
    }

    /// <summary>Type (0, DXF names with * and comma lists), block name (2), layer (8) and has-attributes (66) tests, all to hold.</summary>
    public class SelectionFilter
    {
        readonly TypedValue[] values;
        public SelectionFilter(TypedValue[] values) { this.values = values; }
        static bool Like(string s, object pattern) => pattern.ToString().Split(',').Any(p =>
            Regex.IsMatch(s ?? "", "^" + Regex.Escape(p.Trim()).Replace(@"\*", ".*").Replace(@"\?", ".") + "$", RegexOptions.IgnoreCase));
        /// <summary>
        /// This stub tests only group codes 0, 2, 8 and 66. Any other code, including conditional
        /// operators such as &lt;or, lets every entity pass, whereas AutoCAD applies them.
        /// </summary>
        internal bool Accepts(Entity e) => values.All(v =>
            v.TypeCode == (short)DxfCode.Start ? Like(e.DxfName, v.Value) :
            v.TypeCode == (short)DxfCode.BlockName ? e is BlockReference b && Like(b.Name, v.Value) :
            v.TypeCode == (short)DxfCode.LayerName ? Like(e.Layer, v.Value) :
            v.TypeCode == (short)DxfCode.HasSubentities ? (e.Items.Count > 0) == (Convert.ToInt32(v.Value) == 1) : true);
    }

    public class Editor
    {
        /// <summary>Where prompt answers are read from, one line per prompt.</summary>
        public static TextReader Input { get; set; } = Console.In;
        readonly Document doc;
        ObjectId[] implied = new ObjectId[0];
        ViewTableRecord view = new ViewTableRecord { Width = 297, Height = 210 };
        internal Editor(Document doc) { this.doc = doc; }

        public void WriteMessage(string message, params object[] parameter) =>
            Console.Write(parameter == null || parameter.Length == 0 ? message : string.Format(message, parameter));

        /// <summary>Writes the prompt, reads the answer and echoes it; null at end of input.</summary>
        static string Ask(string message)
        {
            Console.Write((message ?? "").TrimStart('\n', '\r'));
            string line = Input.ReadLine();
            Console.WriteLine(line == null ? " *Cancel*" : " " + line);
            return line?.Trim();
        }
        static PromptStatus Empty(string line, PromptOptions o) => line == null ? PromptStatus.Cancel : o.AllowNone ? PromptStatus.None : PromptStatus.Error;
        static bool Num(string s, out double d) => double.TryParse(s, NumberStyles.Float, CultureInfo.InvariantCulture, out d);

        public PromptPointResult GetPoint(PromptPointOptions o)
        {
            string s = Ask(o.Message);
            if (string.IsNullOrEmpty(s)) return new PromptPointResult(Empty(s, o), s, default(Point3d));
            if (o.Keywords.Match(s) != null) return new PromptPointResult(PromptStatus.Keyword, o.Keywords.Match(s), default(Point3d));
            var c = s.Split(',').Select(t => Num(t, out var d) ? (double?)d : null).ToArray();
            if (c.Length < 2 || c.Length > 3 || c.Any(d => d == null)) return new PromptPointResult(PromptStatus.Error, s, default(Point3d));
            return new PromptPointResult(PromptStatus.OK, s, new Point3d(c[0].Value, c[1].Value, c.Length == 3 ? c[2].Value : 0));
        }

        public PromptResult GetString(PromptStringOptions o)
        {
            string s = Ask(o.Message);
            if (s == null) return new PromptResult(PromptStatus.Cancel, null);
            return new PromptResult(PromptStatus.OK, o.AllowSpaces ? s : s.Split(' ')[0]);
        }

        public PromptResult GetKeywords(PromptKeywordOptions o)
        {
            string s = Ask(o.Message);
            if (string.IsNullOrEmpty(s))
                return o.Keywords.Default != null && s != null ? new PromptResult(PromptStatus.OK, o.Keywords.Default) : new PromptResult(Empty(s, o), null);
            string k = o.Keywords.Match(s);
            return k == null ? new PromptResult(PromptStatus.Error, s) : new PromptResult(PromptStatus.OK, k);
        }

        public PromptIntegerResult GetInteger(PromptIntegerOptions o)
        {
            string s = Ask(o.Message);
            if (s == "" && o.Keywords.Default != null) return new PromptIntegerResult(PromptStatus.Keyword, o.Keywords.Default, 0);
            if (string.IsNullOrEmpty(s)) return new PromptIntegerResult(Empty(s, o), s, 0);
            if (o.Keywords.Match(s) != null) return new PromptIntegerResult(PromptStatus.Keyword, o.Keywords.Match(s), 0);
            if (!int.TryParse(s, out int v) || (v == 0 && !o.AllowZero) || (v < 0 && !o.AllowNegative)) return new PromptIntegerResult(PromptStatus.Error, s, 0);
            return new PromptIntegerResult(PromptStatus.OK, s, v);
        }

        public PromptDoubleResult GetDouble(PromptDoubleOptions o)
        {
            string s = Ask(o.Message);
            if (string.IsNullOrEmpty(s)) return new PromptDoubleResult(Empty(s, o), s, 0);
            if (o.Keywords.Match(s) != null) return new PromptDoubleResult(PromptStatus.Keyword, o.Keywords.Match(s), 0);
            return Num(s, out double v) ? new PromptDoubleResult(PromptStatus.OK, s, v) : new PromptDoubleResult(PromptStatus.Error, s, 0);
        }

        /// <summary>Entities of the current space (model, or paper when a layout's paper space is current), newest last.</summary>
        IEnumerable<Entity> Space()
        {
            var bt = (BlockTable)doc.Database.BlockTableId.GetObject(OpenMode.ForRead);
            var btr = (BlockTableRecord)bt[doc.Database.TileMode || Convert.ToInt32(Application.GetSystemVariable("CVPORT")) != 1 ? BlockTableRecord.ModelSpace : BlockTableRecord.PaperSpace].GetObject(OpenMode.ForRead);
            return btr.Cast<ObjectId>().Select(i => (Entity)i.GetObject(OpenMode.ForRead));
        }
        /// <summary>"last" or handles, "all" when allowed.</summary>
        IEnumerable<Entity> Pick(string s, bool allowAll)
        {
            var space = Space().ToList();
            if (allowAll && s.Equals("all", StringComparison.OrdinalIgnoreCase)) return space;
            if (s.Equals("last", StringComparison.OrdinalIgnoreCase)) return space.Skip(Math.Max(0, space.Count - 1));
            return s.Split(new[] { ' ', ',' }, StringSplitOptions.RemoveEmptyEntries)
                .Select(h => space.FirstOrDefault(e => e.Handle.ToString().Equals(h, StringComparison.OrdinalIgnoreCase))).Where(e => e != null);
        }

        public PromptEntityResult GetEntity(string message) => GetEntity(new PromptEntityOptions(message));
        public PromptEntityResult GetEntity(PromptEntityOptions o)
        {
            string s = Ask(o.Message);
            if (string.IsNullOrEmpty(s)) return new PromptEntityResult(Empty(s, o), ObjectId.Null);
            var e = Pick(s, false).FirstOrDefault();
            if (e == null) return new PromptEntityResult(PromptStatus.Error, ObjectId.Null);
            // When the picked entity's class is not allowed, this stub writes the reject message
            // and ends the prompt with Error. AutoCAD writes the message and prompts again.
            if (o.Allowed.Count > 0 && !o.Allowed.Any(a => a.Item2 ? e.GetType() == a.Item1 : a.Item1.IsInstanceOfType(e)))
            {
                WriteMessage(o.RejectMessage ?? "");
                return new PromptEntityResult(PromptStatus.Error, ObjectId.Null);
            }
            return new PromptEntityResult(PromptStatus.OK, e.ObjectId);
        }

        public PromptSelectionResult GetSelection() => GetSelection(new PromptSelectionOptions(), null);
        public PromptSelectionResult GetSelection(SelectionFilter filter) => GetSelection(new PromptSelectionOptions(), filter);
        public PromptSelectionResult GetSelection(PromptSelectionOptions o) => GetSelection(o, null);
        public PromptSelectionResult GetSelection(PromptSelectionOptions o, SelectionFilter filter)
        {
            string s = Ask(o.MessageForAdding ?? "Select objects: ");
            if (s == null) return new PromptSelectionResult(PromptStatus.Cancel, null);
            return Result(Pick(s, true).Where(e => filter == null || filter.Accepts(e)).Select(e => e.ObjectId));
        }
        static PromptSelectionResult Result(IEnumerable<ObjectId> ids)
        {
            // Duplicates are always dropped, because this stub ignores
            // PromptSelectionOptions.AllowDuplicates.
            var l = ids.Distinct().ToList();
            return l.Count == 0 ? new PromptSelectionResult(PromptStatus.Error, null) : new PromptSelectionResult(PromptStatus.OK, new SelectionSet(l));
        }
        public PromptSelectionResult SelectAll() => Result(Space().Select(e => e.ObjectId));
        public PromptSelectionResult SelectImplied() => Result(implied.Where(i => !i.IsErased));
        public void SetImpliedSelection(ObjectId[] ids) => implied = ids ?? new ObjectId[0];

        /// <summary>
        /// This stub hands back the same stored record, so changes to it take effect without
        /// SetCurrentView. AutoCAD returns a new record on each call.
        /// </summary>
        public ViewTableRecord GetCurrentView() => view;
        public void SetCurrentView(ViewTableRecord v) => view = v;
        public void SwitchToModelSpace() => Application.SetSystemVariable("CVPORT", 2);
        public void SwitchToPaperSpace() => Application.SetSystemVariable("CVPORT", 1);
    }
}
