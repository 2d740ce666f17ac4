/*
 * Empties the recycle folders on every drive the system reports, and leaves the folders themselves
 * in place.
 */
using System;
using System.IO;

namespace RecentCleaner
{
    /// <summary>
    /// Empties the Recycle Bin folders at the root of each drive.
    /// </summary>
    public class CleanRecycleBin : Interfaces.IProgramsLauncher
	{
        #region IProgramsLauncher Members

        public string Name
        {
            get { return Localizator.SG.Get(1993, "Empty Recycle Bin"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public void Launch()
        {
            // Both folder names are tried on each drive, so drive C:\ gives C:\$Recycle.Bin and
            // C:\RECYCLER. FolderCleaner.Clear returns at once for a path that does not exist, so
            // a drive that holds only one of them, or neither, is skipped.
            foreach (DriveInfo drive in DriveInfo.GetDrives())
                foreach (string bin in new[] { "$Recycle.Bin", "RECYCLER" })
                    FolderCleaner.Clear(Path.Combine(drive.Name, bin));
        }

		#endregion
	}
}
