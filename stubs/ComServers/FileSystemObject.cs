// Stand-in for the Scripting.FileSystemObject COM server reached by CreateObject("Scripting.FileSystemObject").
using System.IO;
using System.Runtime.InteropServices;

namespace ComServers
{
    [ProgId("Scripting.FileSystemObject")]
    public class FileSystemObject
    {
        public bool FolderExists(string FolderSpec)
        {
            return Directory.Exists(FolderSpec);
        }
    }
}
