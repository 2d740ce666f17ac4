/*
 * Reads and sets the MinToTray DWORD in the current user's Preferences key named in both
 * accessors. The getter and setter use the same key and value name, and Name and Description only
 * supply text.
 */
using Interfaces;
using Microsoft.Win32;

namespace MailTweakers
{
	/// <summary>
	/// Makes Outlook go to the notification area when it is minimized.
	/// </summary>
	public class OutlookInTray : IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(2090, "Minimize Outlook XP/2003/2007 to System Tray"); }
        }

        public string Description
        {
            get { return Localizator.SG.Get(2091, "If set then Outlook will go System Tray on minimize."); }
        }

        public bool Value
        {
            // Only the 12.0 key is read or written. Setting true stores 1 and false stores 0.
            get { return RegistryHelper.GetValue(Registry.CurrentUser, @"Software\Microsoft\Office\12.0\Outlook\Preferences", "MinToTray", 0, true); }
            set { RegistryHelper.SetValue(Registry.CurrentUser, @"Software\Microsoft\Office\12.0\Outlook\Preferences", "MinToTray", value ? 1 : 0, RegistryValueKind.DWord); }
        }

        #endregion
    }
}
