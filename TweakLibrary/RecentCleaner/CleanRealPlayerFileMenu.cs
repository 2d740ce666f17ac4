/*
 * Empties the recent clip lists by deleting every subkey whose name starts with MostRecentClips
 * under the current user's Preferences key, which is held in the constant below.
 */
using System;
using Microsoft.Win32;

namespace RecentCleaner
{
    /// <summary>
    /// Clears RealPlayer's lists of recently played clips.
    /// </summary>
    public class CleanRealPlayerFileMenu : Interfaces.IProgramsLauncher
    {

        #region IProgramsLauncher Members

        public string Name
        {
            get { return Localizator.SG.Get(1898, "Clean Items from 'RealPlayer' recent File Menu"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public void Launch()
        {
            const string preferences = @"Software\RealNetworks\RealPlayer\6.0\Preferences";
            // A missing Preferences key gives null, so an empty array is used and nothing is
            // deleted. The subkey names are fetched into an array before any deletion starts. The
            // prefix test ignores case, so a name like mostrecentclips2 also matches.
            using (RegistryKey key = Registry.CurrentUser.OpenSubKey(preferences))
                foreach (string clip in key == null ? new string[0] : key.GetSubKeyNames())
                    if (clip.StartsWith("MostRecentClips", StringComparison.OrdinalIgnoreCase))
                        RegistryHelper.DeleteKey(Registry.CurrentUser, preferences + "\\" + clip);
        }


        #endregion
    }
}
