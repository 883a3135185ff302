// Stands in for Autodesk.AutoCAD.DatabaseServices: the in-memory drawing database, object ids,
// transactions, symbol tables, dictionaries and xrecords.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.IO;
using System.Linq;
using Autodesk.AutoCAD.Geometry;
using Autodesk.AutoCAD.Runtime;

namespace Autodesk.AutoCAD.DatabaseServices
{
    public enum OpenMode { ForRead = 0, ForWrite = 1, ForNotify = 2 }
    public enum DxfCode { Start = 0, Text = 1, BlockName = 2, LayerName = 8, HasSubentities = 66, Int32 = 90 }
    public enum DuplicateRecordCloning { NotApplicable = 0, Ignore = 1, Replace = 2 }
    public enum DwgVersion { AC1021 = 27 }
    public enum UnitsValue { Undefined = 0, Millimeters = 4 }

    public struct Handle
    {
        public Handle(long value) { Value = value; }
        public long Value { get; }
        public override string ToString() => Value.ToString("X");
    }

    /// <summary>Refers to a database-resident object; Null refers to none.</summary>
    public struct ObjectId : IEquatable<ObjectId>
    {
        internal readonly DBObject Obj;
        internal ObjectId(DBObject o) { Obj = o; }
        public static ObjectId Null => default(ObjectId);
        public bool IsNull => Obj == null;
        public bool IsErased => Obj != null && Obj.IsErased;
        public Handle Handle => Obj?.Handle ?? default(Handle);
        public Database Database => Obj?.Database;
        public long OldId => Obj == null ? 0 : Obj.Database.IdBase + Obj.Handle.Value;
        public DBObject GetObject(OpenMode mode) => Database.Open(this);
        public bool Equals(ObjectId o) => ReferenceEquals(Obj, o.Obj);
        public override bool Equals(object o) => o is ObjectId i && Equals(i);
        public override int GetHashCode() => Obj == null ? 0 : Obj.GetHashCode();
        public static bool operator ==(ObjectId a, ObjectId b) => a.Equals(b);
        public static bool operator !=(ObjectId a, ObjectId b) => !a.Equals(b);
        public override string ToString() => "(" + OldId + ")";
    }

    public class ObjectEventArgs : EventArgs
    {
        public ObjectEventArgs(DBObject o) { DBObject = o; }
        public DBObject DBObject { get; }
    }
    public class ObjectErasedEventArgs : ObjectEventArgs
    {
        public ObjectErasedEventArgs(DBObject o, bool erased) : base(o) { Erased = erased; }
        public bool Erased { get; }
    }
    public delegate void ObjectEventHandler(object sender, ObjectEventArgs e);
    public delegate void ObjectErasedEventHandler(object sender, ObjectErasedEventArgs e);

    public class DBObject : DisposableWrapper
    {
        public Database Database { get; internal set; }
        public Handle Handle { get; internal set; }
        public ObjectId ObjectId => Database == null ? ObjectId.Null : new ObjectId(this);
        public ObjectId OwnerId => Owner == null ? ObjectId.Null : Owner.ObjectId;
        internal DBObject Owner;
        public bool IsErased { get; private set; }
        /// <summary>Nothing here creates extension dictionaries, so an object has none.</summary>
        public ObjectId ExtensionDictionary { get; }
        public void UpgradeOpen() { }
        public void Erase() { Erase(true); }
        public void Erase(bool erasing)
        {
            if (IsErased == erasing) return;
            IsErased = erasing;
            Database?.OnErased(this, erasing);
        }
        /// <summary>Children (entities, records, entries) of an owner; erased ones are skipped.</summary>
        internal readonly List<DBObject> Items = new List<DBObject>();
        internal IEnumerable<ObjectId> LiveIds => Items.Where(o => !o.IsErased).Select(o => o.ObjectId).ToList();
        internal virtual DBObject CloneTo(Database db)
        {
            var c = (DBObject)MemberwiseClone();
            c.Database = null; c.Owner = null;
            typeof(DBObject).GetField(nameof(Items), System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).SetValue(c, new List<DBObject>());
            foreach (var child in Items.Where(o => !o.IsErased)) db.Append(child.CloneTo(db), c);
            return c;
        }
    }

    public class Xrecord : DBObject { public ResultBuffer Data { get; set; } }

    public struct TypedValue
    {
        public TypedValue(int typeCode, object value) { TypeCode = (short)typeCode; Value = value; }
        public short TypeCode { get; }
        public object Value { get; }
    }

    public class ResultBuffer : IEnumerable
    {
        readonly List<TypedValue> values;
        public ResultBuffer(params TypedValue[] values) { this.values = new List<TypedValue>(values); }
        public TypedValue[] AsArray() => values.ToArray();
        public IEnumerator GetEnumerator() => values.GetEnumerator();
    }

    public class DBDictionary : DBObject
    {
        readonly Dictionary<string, DBObject> entries = new Dictionary<string, DBObject>(StringComparer.OrdinalIgnoreCase);
        bool Contains(string key) => entries.TryGetValue(key, out var o) && !o.IsErased;
        public ObjectId GetAt(string key)
        {
            if (!Contains(key)) throw new Runtime.Exception("eKeyNotFound");
            return entries[key].ObjectId;
        }
        /// <summary>Puts the object under key, erasing what stood there.</summary>
        public ObjectId SetAt(string key, DBObject value)
        {
            if (entries.TryGetValue(key, out var old) && old != value) old.Erase();
            entries[key] = value;
            return Database.Append(value, this);
        }
    }

    public class SymbolTableRecord : DBObject { public string Name { get; set; } = ""; }
    public class LayerTableRecord : SymbolTableRecord { public Colors.Color Color { get; set; } = Colors.Color.FromColorIndex(Colors.ColorMethod.ByAci, 7); }
    public class TextStyleTableRecord : SymbolTableRecord { public GraphicsInterface.FontDescriptor Font { get; set; } }

    /// <summary>A named table: records are found by name (case-insensitive).</summary>
    public class SymbolTable : DBObject, IEnumerable
    {
        SymbolTableRecord Find(string name) => Items.OfType<SymbolTableRecord>().FirstOrDefault(r => !r.IsErased && string.Equals(r.Name, name, StringComparison.OrdinalIgnoreCase));
        public bool Has(string name) => Find(name) != null;
        public ObjectId this[string name] => (Find(name) ?? throw new Runtime.Exception("eKeyNotFound")).ObjectId;
        public ObjectId Add(SymbolTableRecord record)
        {
            if (Has(record.Name)) throw new Runtime.Exception("eDuplicateRecordName");
            return Database.Append(record, this);
        }
        public IEnumerator GetEnumerator() => LiveIds.GetEnumerator();
    }
    public class BlockTable : SymbolTable { }
    public class LayerTable : SymbolTable { }
    public class TextStyleTable : SymbolTable { }

    public class BlockTableRecord : SymbolTableRecord, IEnumerable
    {
        public static string ModelSpace => "*Model_Space";
        public static string PaperSpace => "*Paper_Space";
        public Point3d Origin { get; set; }
        public UnitsValue Units { get; set; }
        public bool IsLayout => Name.StartsWith("*Model_Space", StringComparison.OrdinalIgnoreCase) || Name.StartsWith("*Paper_Space", StringComparison.OrdinalIgnoreCase);
        public bool IsAnonymous => Name.StartsWith("*") && !IsLayout;
        public bool HasAttributeDefinitions => Items.Any(o => o is AttributeDefinition && !o.IsErased);
        /// <summary>A record not yet in a database keeps the entity until it is added.</summary>
        public ObjectId AppendEntity(Entity entity)
        {
            if (Database != null) return Database.Append(entity, this);
            entity.Owner = this; Items.Add(entity);
            return ObjectId.Null;
        }
        public IEnumerator GetEnumerator() => LiveIds.GetEnumerator();
    }

    public class ViewTableRecord : SymbolTableRecord
    {
        public Point2d CenterPoint { get; set; }
        public double Width { get; set; } = 1;
        public double Height { get; set; } = 1;
        public Point3d Target { get; set; }
        public Vector3d ViewDirection { get; set; } = Vector3d.ZAxis;
        public double ViewTwist { get; set; }
    }

    public class IdMapping { }

    public class ObjectIdCollection : Collection<ObjectId>
    {
        public ObjectIdCollection() { }
        public ObjectIdCollection(ObjectId[] ids) : base(new List<ObjectId>(ids)) { }
    }

    public class DBObjectCollection : Collection<DBObject>, IDisposable
    {
        public void Dispose() { }
    }

    public struct Extents3d
    {
        bool filled;
        public Extents3d(Point3d min, Point3d max) { MinPoint = min; MaxPoint = max; filled = true; }
        public Point3d MinPoint { get; private set; }
        public Point3d MaxPoint { get; private set; }
        internal static Extents3d Of(IEnumerable<Point3d> pts)
        {
            var l = pts.ToList();
            if (l.Count == 0) return new Extents3d();
            return new Extents3d(new Point3d(l.Min(p => p.X), l.Min(p => p.Y), l.Min(p => p.Z)), new Point3d(l.Max(p => p.X), l.Max(p => p.Y), l.Max(p => p.Z)));
        }
        public void AddPoint(Point3d p)
        {
            var e = filled ? Of(new[] { MinPoint, MaxPoint, p }) : new Extents3d(p, p);
            MinPoint = e.MinPoint; MaxPoint = e.MaxPoint; filled = true;
        }
        public void TransformBy(Matrix3d m)
        {
            Point3d a = MinPoint, b = MaxPoint;
            var corners = new List<Point3d>();
            foreach (double x in new[] { a.X, b.X }) foreach (double y in new[] { a.Y, b.Y }) foreach (double z in new[] { a.Z, b.Z })
                corners.Add(new Point3d(x, y, z).TransformBy(m));
            var e = Of(corners);
            MinPoint = e.MinPoint; MaxPoint = e.MaxPoint;
        }
    }

    public class HostApplicationServices
    {
        public static Database WorkingDatabase => ApplicationServices.Application.DocumentManager.MdiActiveDocument.Database;
    }

    public class SymbolUtilityServices
    {
        public static ObjectId GetBlockModelSpaceId(Database db) => db.Table<BlockTable>()[BlockTableRecord.ModelSpace];
    }

    public class Transaction : DisposableWrapper
    {
        readonly TransactionManager tm;
        internal readonly List<DBObject> Appended = new List<DBObject>();
        bool done;
        internal Transaction(TransactionManager tm) { this.tm = tm; }
        public DBObject GetObject(ObjectId id, OpenMode mode) => GetObject(id, mode, false, false);
        public DBObject GetObject(ObjectId id, OpenMode mode, bool openErased) => GetObject(id, mode, openErased, false);
        public DBObject GetObject(ObjectId id, OpenMode mode, bool openErased, bool forceOpenOnLockedLayer)
        {
            if (id.IsNull) throw new Runtime.Exception("eNullObjectId");
            if (id.IsErased && !openErased) throw new Runtime.Exception("eWasErased");
            return id.Obj;
        }
        /// <summary>Registers a new object; one not yet in a database is kept by the database unowned.</summary>
        public void AddNewlyCreatedDBObject(DBObject obj, bool add)
        {
            if (add && obj.Database == null) tm.Database.Append(obj, null);
        }
        public void Commit() { done = true; tm.End(this); }
        /// <summary>Undoes the appends made inside this transaction.</summary>
        public void Abort()
        {
            done = true;
            for (int i = Appended.Count - 1; i >= 0; i--) tm.Database.Unappend(Appended[i]);
            tm.End(this);
        }
        public override void Dispose() { if (!done) Abort(); base.Dispose(); }
    }

    public class TransactionManager
    {
        internal readonly Database Database;
        readonly Stack<Transaction> open = new Stack<Transaction>();
        internal TransactionManager(Database db) { Database = db; }
        internal Transaction Top => open.Count > 0 ? open.Peek() : null;
        public Transaction StartTransaction() { var t = new Transaction(this); open.Push(t); return t; }
        public DBObject GetObject(ObjectId id, OpenMode mode, bool openErased) =>
            (Top ?? throw new Runtime.Exception("eNoActiveTransactions")).GetObject(id, mode, openErased);
        internal void End(Transaction t)
        {
            if (Top != t) return;
            open.Pop();
            if (open.Count > 0) open.Peek().Appended.AddRange(t.Appended);
        }
    }

    public class Database : DisposableWrapper
    {
        static long nextBase = 0x7FF000000000L;
        internal readonly long IdBase = (nextBase += 0x100000);
        long nextHandle = 1;
        readonly List<DBObject> all = new List<DBObject>();
        readonly ObjectId blockTable, layerTable, textStyleTable, nod;

        public Database(bool buildDefaultDrawing, bool noDocument)
        {
            TransactionManager = new ApplicationServices.TransactionManager(this);
            blockTable = Append(new BlockTable(), null);
            layerTable = Append(new LayerTable(), null);
            textStyleTable = Append(new TextStyleTable(), null);
            nod = Append(new DBDictionary(), null);
            if (!buildDefaultDrawing) return;
            Table<BlockTable>().Add(new BlockTableRecord { Name = BlockTableRecord.ModelSpace });
            Table<BlockTable>().Add(new BlockTableRecord { Name = BlockTableRecord.PaperSpace });
            Table<LayerTable>().Add(new LayerTableRecord { Name = "0" });
            Textstyle = Table<TextStyleTable>().Add(new TextStyleTableRecord { Name = "Standard" });
        }

        internal T Table<T>() where T : DBObject => (T)all.First(o => o is T);
        public ObjectId BlockTableId => blockTable;
        public ObjectId LayerTableId => layerTable;
        public ObjectId TextStyleTableId => textStyleTable;
        public ObjectId NamedObjectsDictionaryId => nod;
        public ObjectId Textstyle { get; set; }
        public int Pdmode { get; set; }
        public double Pdsize { get; set; }
        public bool TileMode => Convert.ToInt32(ApplicationServices.Application.GetSystemVariable("TILEMODE")) == 1;
        public ApplicationServices.TransactionManager TransactionManager { get; }

        Extents3d SpaceExtents(string space) =>
            Extents3d.Of(Table<BlockTable>().Items.First(r => ((BlockTableRecord)r).Name == space).Items
                .Where(o => !o.IsErased).OfType<Entity>().SelectMany(e => e.GeometryPoints()));
        public Point3d Extmin => SpaceExtents(BlockTableRecord.ModelSpace).MinPoint;
        public Point3d Extmax => SpaceExtents(BlockTableRecord.ModelSpace).MaxPoint;
        public Point3d Pextmin => SpaceExtents(BlockTableRecord.PaperSpace).MinPoint;
        public Point3d Pextmax => SpaceExtents(BlockTableRecord.PaperSpace).MaxPoint;

        public event ObjectEventHandler ObjectAppended;
        public event ObjectEventHandler ObjectReappended;
        public event ObjectEventHandler ObjectUnappended;
        public event ObjectErasedEventHandler ObjectErased;

        /// <summary>Makes obj resident (a handle, an owner) and tells the listeners.</summary>
        internal ObjectId Append(DBObject obj, DBObject owner)
        {
            if (obj.Database == this && obj.Owner == owner) return obj.ObjectId;
            if (obj.Database != null && obj.Database != this) throw new Runtime.Exception("eWrongDatabase");
            if (obj.Database == null) { obj.Database = this; obj.Handle = new Handle(nextHandle++); all.Add(obj); }
            if (obj.Owner != owner) { obj.Owner?.Items.Remove(obj); obj.Owner = owner; owner?.Items.Add(obj); }
            TransactionManager.Top?.Appended.Add(obj);
            ObjectAppended?.Invoke(this, new ObjectEventArgs(obj));
            // What was added to obj before it was in a database comes along with it.
            foreach (var child in obj.Items.ToList()) if (child.Database == null) Append(child, obj);
            return obj.ObjectId;
        }

        internal void Unappend(DBObject obj)
        {
            obj.Owner?.Items.Remove(obj);
            obj.Owner = null;
            all.Remove(obj);
            ObjectUnappended?.Invoke(this, new ObjectEventArgs(obj));
        }

        internal void OnErased(DBObject obj, bool erased) => ObjectErased?.Invoke(this, new ObjectErasedEventArgs(obj, erased));

        internal DBObject Open(ObjectId id) => id.Obj ?? throw new Runtime.Exception("eNullObjectId");

        /// <summary>The resident object whose OldId is given (fields refer to objects that way).</summary>
        internal DBObject FindByOldId(long oldId) => all.FirstOrDefault(o => IdBase + o.Handle.Value == oldId);

        /// <summary>Copies the given block definitions into the owner table of another database.</summary>
        public void WblockCloneObjects(ObjectIdCollection ids, ObjectId owner, IdMapping mapping, DuplicateRecordCloning cloning, bool deferTranslation)
        {
            var table = (SymbolTable)owner.Obj;
            foreach (ObjectId id in ids)
            {
                var rec = (SymbolTableRecord)id.Obj;
                if (table.Has(rec.Name))
                {
                    if (cloning != DuplicateRecordCloning.Replace) continue;
                    table[rec.Name].Obj.Erase();
                }
                table.Add((SymbolTableRecord)rec.CloneTo(table.Database));
            }
        }

        /// <summary>Drawing files are not readable by the stand-in: a missing one is eFileNotFound, any other eBadDwgHeader.</summary>
        public void ReadDwgFile(string fileName, FileShare share, bool allowCPConversion, string password)
        {
            throw new Runtime.Exception(File.Exists(fileName) ? "eBadDwgHeader" : "eFileNotFound");
        }

        /// <summary>Writes a plain-text listing of the model space entities (one line each) to fileName.</summary>
        public void SaveAs(string fileName, DwgVersion version)
        {
            using (var w = new StreamWriter(fileName))
                foreach (ObjectId id in (BlockTableRecord)Table<BlockTable>()[BlockTableRecord.ModelSpace].Obj)
                    w.WriteLine(id.Obj);
        }
    }
}
