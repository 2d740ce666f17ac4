/*
 * Ties Internet Explorer's PopupMgr value under the current user to a switch, written as DWORD 1
 * for true and 0 for false.
 */
using System;
using Microsoft.Win32;

namespace SecurityTweaks
{
    /// <summary>
    /// Turns on Internet Explorer's pop-up blocker.
    /// </summary>
    public class IEEnablePopupBlocker : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(1996, "Enable Popup Blocker"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public bool Value
        {
            // The policy tweaks pass 0 as the read default, but this getter passes 1, together
            // with the flag true.
            get { return RegistryHelper.GetValue(Registry.CurrentUser, @"Software\Microsoft\Internet Explorer\New Windows", "PopupMgr", 1, true); }
            set { RegistryHelper.SetValue(Registry.CurrentUser, @"Software\Microsoft\Internet Explorer\New Windows", "PopupMgr", value ? 1 : 0, RegistryValueKind.DWord); }
        }

        #endregion
    }
}
