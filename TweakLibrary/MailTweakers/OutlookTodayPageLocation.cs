/*
 * Exposes the Today page address as a string in "Url" under the non-policy Today key, the
 * counterpart of the policy key used by OutlookTodayPageEnabled.
 */
using Interfaces;
using Microsoft.Win32;

namespace MailTweakers
{
	/// <summary>
	/// The address of the page that Outlook Today shows.
	/// </summary>
	public class OutlookTodayPageLocation: IFolderTweaker
	{
        #region IFolderTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(2093, "Change the location of Outlook 'Today' Page"); }
        }

        public string Description
        {
            get { return string.Empty; }
        }

        public string Value
        {
            // Returns string.Empty as the helper's fallback, and the setter stores any given
            // string as REG_SZ without checking it.
            get { return (string)RegistryHelper.GetValue(Registry.CurrentUser, @"Software\Microsoft\Office\12.0\Outlook\Today", "Url", string.Empty); }
            set { RegistryHelper.SetValue(Registry.CurrentUser, @"Software\Microsoft\Office\12.0\Outlook\Today", "Url", value, RegistryValueKind.String); }
        }

        #endregion
    }
}
