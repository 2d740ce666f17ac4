/*
 * Maps the current user's NoSearchCommInStartMenu Explorer policy onto a switch whose value is
 * written as DWORD 1 or 0. The class carries VistaOnlyAttribute.
 */
using System;
using Microsoft.Win32;

namespace StartMenuTweaks
{
    /// <summary>
    /// Keeps the Start menu search out of e-mail and other communications.
    /// </summary>
    [Interfaces.VistaOnlyAttribute()]
    public class DontSearchCommunications : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(1986, "Prevent searching Communications"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public bool Value
        {
            get { return RegistryHelper.GetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoSearchCommInStartMenu", 0, true); }
            // Setting false stores an explicit 0 instead of removing the value from the policy
            // key. Both accessors must keep the same path and value name.
            set { RegistryHelper.SetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoSearchCommInStartMenu", value ? 1 : 0, RegistryValueKind.DWord); }
        }

        #endregion
    }
}
