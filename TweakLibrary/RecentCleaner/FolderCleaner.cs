using System;
using System.IO;

namespace RecentCleaner
{
    /// <summary>
    /// Deletes what a folder holds and keeps the folder; an entry in use is left where it is.
    /// </summary>
    internal static class FolderCleaner
    {
        public static void Clear(string folder)
        {
            if (!Directory.Exists(folder)) return;
            foreach (string entry in Directory.GetFileSystemEntries(folder))
                try
                {
                    if (Directory.Exists(entry)) Directory.Delete(entry, true); else File.Delete(entry);
                }
                catch (IOException) { }
                catch (UnauthorizedAccessException) { }
        }
    }
}
