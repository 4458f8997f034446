// Stand-in for the Scripting runtime's FileSystemObject (ProgId Scripting.FileSystemObject), which
// the programs make late-bound with CreateObject: folders and the files in them, on the local disk.
using System.Collections;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;

namespace IWshRuntimeLibrary
{
    [ProgId("Scripting.FileSystemObject")]
    public class FileSystemObject
    {
        public Folder GetFolder(string FolderPath)
        {
            if (!Directory.Exists(FolderPath))
                throw new DirectoryNotFoundException(FolderPath);
            return new Folder(FolderPath);
        }
    }

    public class Folder
    {
        private readonly string path;

        public Folder(string path)
        {
            this.path = path;
        }

        public IEnumerable Files
        {
            get { return Directory.GetFiles(path).Select(f => new File(f)).ToList(); }
        }
    }

    public class File
    {
        private readonly string path;

        public File(string path)
        {
            this.path = path;
        }

        public void Delete()
        {
            System.IO.File.Delete(path);
        }
    }
}
