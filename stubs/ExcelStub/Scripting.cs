// Stand-in for Windows Script's Scripting.FileSystemObject (a host component), over System.IO,
// with the members the project calls.
using System.Collections;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;

namespace Scripting
{
    [ProgId("Scripting.FileSystemObject")]
    public class FileSystemObject
    {
        public bool FolderExists(string FolderSpec) => Directory.Exists(FolderSpec);
        public bool FileExists(string FileSpec) => File.Exists(FileSpec);
        public Folder GetFolder(string FolderPath) => Directory.Exists(FolderPath) ? new Folder(FolderPath) : throw new DirectoryNotFoundException(FolderPath);
    }

    public class Folder
    {
        private readonly DirectoryInfo _dir;
        internal Folder(string path) { _dir = new DirectoryInfo(path); }
        public string Name => _dir.Name;
        public string Path => _dir.FullName;
        public FileCollection Files => new FileCollection(_dir.GetFiles().Select(f => new FileItem(f)).ToList());
        public FolderCollection SubFolders => new FolderCollection(_dir.GetDirectories().Select(d => new Folder(d.FullName)).ToList());
    }

    public class FileItem
    {
        private readonly FileInfo _f;
        internal FileItem(FileInfo f) { _f = f; }
        public string Name => _f.Name;
        public string Path => _f.FullName;
        public long Size => _f.Length;
    }

    /// <summary>
    /// Only Count and enumeration are given here; the real Files collection also has an Item member
    /// that looks a file up by name.
    /// </summary>
    public class FileCollection : IEnumerable
    {
        private readonly System.Collections.Generic.List<FileItem> _items;
        internal FileCollection(System.Collections.Generic.List<FileItem> items) { _items = items; }
        public int Count => _items.Count;
        public IEnumerator GetEnumerator() => _items.GetEnumerator();
    }

    public class FolderCollection : IEnumerable
    {
        private readonly System.Collections.Generic.List<Folder> _items;
        internal FolderCollection(System.Collections.Generic.List<Folder> items) { _items = items; }
        public int Count => _items.Count;
        public IEnumerator GetEnumerator() => _items.GetEnumerator();
    }
}
