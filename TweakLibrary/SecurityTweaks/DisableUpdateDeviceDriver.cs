/*
 * Reads and sets the machine policy DontSearchWindowsUpdate in the DriverSearching key. True keeps
 * Windows from searching Windows Update for drivers when new hardware is installed.
 */
using Microsoft.Win32;

namespace SecurityTweaks
{
    /// <summary>
    /// Keeps Windows from searching Windows Update for drivers when new hardware is installed.
    /// </summary>
    public class DisableUpdateDeviceDriver: Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(1977, "Disable Device Driver Search."); }
        }

        public string Description
        {
            get { return Localizator.SG.Get(1978, "Don't prompt for Windows Update device driver search when new hardware is installed"); }
        }

        public bool Value
        {
            get { return RegistryHelper.GetValue(Registry.LocalMachine, @"SOFTWARE\Policies\Microsoft\Windows\DriverSearching", "DontSearchWindowsUpdate", 0, true); }
            // Stored as DWORD 1 for true and 0 for false. Because it sits under
            // HKEY_LOCAL_MACHINE, a change affects every user of the machine and usually needs
            // administrator rights.
            set { RegistryHelper.SetValue(Registry.LocalMachine, @"SOFTWARE\Policies\Microsoft\Windows\DriverSearching", "DontSearchWindowsUpdate", value ? 1 : 0, RegistryValueKind.DWord); }
        }

        #endregion
    }
}
