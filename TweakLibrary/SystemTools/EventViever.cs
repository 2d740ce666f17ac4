/*
 * Opens Event Viewer by starting mmc.exe with eventvwr.msc.
 */
using System;
using System.Diagnostics;

namespace SystemTools
{
   /// <summary>
   /// Opens the Event Viewer console.
   /// </summary>
   public class EventViever : Interfaces.IProgramsLauncher
    {
        #region IProgramsLauncher Members

        public string Name
        {
            get { return Localizator.SG.Get(1999, "Event Viewer"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public void Launch()
        {
            // Process.Start returns at once. If mmc.exe cannot be started, it throws
            // Win32Exception, which Launch does not catch.
            Process.Start("mmc.exe", "eventvwr.msc");
        }

        #endregion
    }
}
