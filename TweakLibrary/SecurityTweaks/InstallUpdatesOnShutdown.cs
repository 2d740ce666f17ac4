/*
 * Reads and sets the machine policy NoAUShutdownOption, where true hides the Install Updates and
 * Shut Down choice.
 */
using Microsoft.Win32;

namespace SecurityTweaks
{
    /// <summary>
    /// Hides the "Install Updates and Shut Down" choice in the Shut Down dialog.
    /// </summary>
    public class InstallUpdatesOnShutdown: Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(2079, "Don't display 'Install Updates on ShutDown'"); }
        }

        public string Description
        {
            get { return string.Empty; }
        }

        public bool Value
        {
            get { return RegistryHelper.GetValue(Registry.LocalMachine, @"SOFTWARE\Policies\Microsoft\Windows\WindowsUpdate\AU", "NoAUShutdownOption", 0, true); }
            // Shares the WindowsUpdate\AU policy key with AutomaticUpdate but writes only its own
            // value, DWORD 1 for true and 0 for false. Writing under HKEY_LOCAL_MACHINE usually
            // needs administrator rights.
            set { RegistryHelper.SetValue(Registry.LocalMachine, @"SOFTWARE\Policies\Microsoft\Windows\WindowsUpdate\AU", "NoAUShutdownOption", value ? 1 : 0, RegistryValueKind.DWord); }
        }

        #endregion
    }
}
