using System;
using System.Diagnostics;

namespace SystemTools
{
   /// <summary>
   /// Launcher entry under localization key 1999; Description always returns an empty string.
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
            Process.Start("mmc.exe", "eventvwr.msc");
        }

        #endregion
    }
}
