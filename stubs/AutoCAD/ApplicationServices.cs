// Stands in for Autodesk.AutoCAD.ApplicationServices: the application (system variables, alerts, the
// late-bound application object), the document collection and the one open document.
using System;
using System.Collections.Generic;
using System.IO;
using Autodesk.AutoCAD.DatabaseServices;
using Autodesk.AutoCAD.EditorInput;

namespace Autodesk.AutoCAD.ApplicationServices
{
    public static class Application
    {
        static readonly Dictionary<string, object> sysvars = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase)
        {
            { "CVPORT", 2 }, { "TILEMODE", 1 }, { "DWGNAME", "Drawing1.dwg" },
            { "DWGPREFIX", Directory.GetCurrentDirectory() + Path.DirectorySeparatorChar },
        };
        public static DocumentCollection DocumentManager { get; } = new DocumentCollection();
        /// <summary>The application object reached late-bound (the plug-in calls its ZoomExtents).</summary>
        public static object AcadApplication { get; } = new AcadApplicationObject();
        public static object GetSystemVariable(string name) =>
            sysvars.TryGetValue(name, out var v) ? v : throw new ArgumentException("eInvalidInput: " + name);
        /// <summary>TILEMODE 0 opens the layout in its paper space (CVPORT 1); 1 goes back to the model tab (CVPORT 2).</summary>
        public static void SetSystemVariable(string name, object value)
        {
            sysvars[name] = value;
            if (name.Equals("TILEMODE", StringComparison.OrdinalIgnoreCase)) sysvars["CVPORT"] = Convert.ToInt32(value) == 0 ? 1 : 2;
        }
        /// <summary>Alerts go to standard output.</summary>
        public static void ShowAlertDialog(string message) => Console.WriteLine(message);
        public static void UpdateScreen() => System.Windows.Forms.Application.DoEvents();
    }

    public class AcadApplicationObject
    {
        /// <summary>Sets the current view of the active document to the drawing's extents.</summary>
        public void ZoomExtents()
        {
            var doc = Application.DocumentManager.MdiActiveDocument;
            var min = doc.Database.Extmin; var max = doc.Database.Extmax;
            doc.Editor.SetCurrentView(new ViewTableRecord
            {
                CenterPoint = new Geometry.Point2d((min.X + max.X) / 2, (min.Y + max.Y) / 2),
                Width = Math.Max(max.X - min.X, 1e-9), Height = Math.Max(max.Y - min.Y, 1e-9),
            });
        }
    }

    public class DocumentLock : IDisposable { public void Dispose() { } }

    public class TransactionManager : DatabaseServices.TransactionManager
    {
        internal TransactionManager(Database db) : base(db) { }
    }

    public class Document
    {
        internal Document(string name) { Name = name; Database = new Database(true, false); Editor = new Editor(this); }
        public string Name { get; }
        public Database Database { get; }
        public Editor Editor { get; }
        public TransactionManager TransactionManager => Database.TransactionManager;
        public DocumentLock LockDocument() => new DocumentLock();
        /// <summary>The stand-in has no built-in commands: the string is echoed on the command line.</summary>
        public void SendStringToExecute(string command, bool activate, bool wrapUpInactiveDoc, bool echoCommand) =>
            Console.WriteLine("Command: " + command.Trim());
    }

    public class DocumentCollectionEventArgs : EventArgs
    {
        public DocumentCollectionEventArgs(Document doc) { Document = doc; }
        public Document Document { get; }
    }
    public delegate void DocumentCollectionEventHandler(object sender, DocumentCollectionEventArgs e);

    public class DocumentCollection
    {
        Document active;
        public Document MdiActiveDocument
        {
            get
            {
                if (active != null) return active;
                active = new Document("Drawing1.dwg");
                DocumentCreated?.Invoke(this, new DocumentCollectionEventArgs(active));
                DocumentActivated?.Invoke(this, new DocumentCollectionEventArgs(active));
                return active;
            }
        }
        public event DocumentCollectionEventHandler DocumentCreated;
        public event DocumentCollectionEventHandler DocumentActivated;
        public event DocumentCollectionEventHandler DocumentToBeDestroyed;
        /// <summary>Closes the active document (the host calls it when it ends).</summary>
        public void CloseAll()
        {
            if (active != null) DocumentToBeDestroyed?.Invoke(this, new DocumentCollectionEventArgs(active));
            active = null;
        }
    }
}
