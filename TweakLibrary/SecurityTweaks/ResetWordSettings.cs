/*
 * Resets the settings held in the Data key named below by deleting that key from the current
 * user's hive. Nothing here can restore it.
 */
using Microsoft.Win32;

namespace SecurityTweaks
{
    /// <summary>
    /// Resets Word's settings by deleting its Data key.
    /// </summary>
    public class ResetWordSettings : Interfaces.IProgramsLauncher
    {
        public string Name
        {
            get { return Localizator.SG.Get(2150, "Reset MS Word Settings"); }
        }

        public string Description
        {
            get { return string.Empty; }
        }

        /// <summary>
        /// Only the Data key is removed, and its sibling keys stay.
        /// </summary>
        public void Launch()
        {
            RegistryHelper.DeleteKey(Registry.CurrentUser, @"Software\Microsoft\Office\12.0\Word\Data");
        }
    }
}
