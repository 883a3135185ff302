// Stands in for Autodesk.AutoCAD.Runtime (command attributes, extension application, exception, progress meter).
using System;

namespace Autodesk.AutoCAD.Runtime
{
    [Flags]
    public enum CommandFlags { Modal = 0, Transparent = 1, UsePickSet = 2, Redraw = 4 }

    [AttributeUsage(AttributeTargets.Method, AllowMultiple = true)]
    public sealed class CommandMethodAttribute : Attribute
    {
        public CommandMethodAttribute(string globalName) : this(globalName, CommandFlags.Modal) { }
        public CommandMethodAttribute(string globalName, CommandFlags flags) { GlobalName = globalName; Flags = flags; }
        public string GlobalName { get; }
        public CommandFlags Flags { get; }
    }

    public interface IExtensionApplication { void Initialize(); void Terminate(); }

    public class Exception : System.Exception
    {
        public Exception(string message) : base(message) { }
    }

    /// <summary>Base of the objects that hold a native one in the real product; here only disposable.</summary>
    public abstract class DisposableWrapper : IDisposable
    {
        public IntPtr UnmanagedObject { get; } = IntPtr.Zero;
        public virtual void Dispose() { }
    }

    /// <summary>Progress shown on the command line: the label, then a dot per tenth of the limit.</summary>
    public class ProgressMeter : DisposableWrapper
    {
        int limit, pos;
        public void Start(string label) { pos = 0; Console.Write(label); }
        public void SetLimit(int max) { limit = max; }
        public void MeterProgress()
        {
            pos++;
            if (limit > 0 && pos * 10 / limit != (pos - 1) * 10 / limit) Console.Write(".");
        }
        public void Stop() { Console.WriteLine(); }
    }
}
