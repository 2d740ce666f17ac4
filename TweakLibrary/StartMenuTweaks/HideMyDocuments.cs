/*
 * Links the current user's NoSMMyDocs Explorer policy to a switch, stored as DWORD 1 for true and
 * 0 for false.
 */
using System;
using Microsoft.Win32;

namespace StartMenuTweaks
{
    /// <summary>
    /// Removes Documents from the Start menu.
    /// </summary>
    public class HideMyDocuments : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(2041, "Hide 'Documents'"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public bool Value
        {
            // The read passes 0 as its default with the flag true. The write uses the DWord kind,
            // so the value is stored as a number and not as text.
            get { return RegistryHelper.GetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoSMMyDocs", 0, true); }
            set { RegistryHelper.SetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoSMMyDocs", value ? 1 : 0, RegistryValueKind.DWord); }
        }

        #endregion
    }
}
