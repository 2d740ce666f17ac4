/*
 * Exposes one on/off switch over the policy DWORD Disable. Value true writes 1 and false writes 0,
 * even though the class name ends in Enabled.
 */
using Interfaces;
using Microsoft.Win32;

namespace MailTweakers
{
	/// <summary>
	/// Turns off the Outlook Today page through its policy.
	/// </summary>
	public class OutlookTodayPageEnabled :IBooleanTweaker
	{
		#region IBooleanTweaker Members

		public string Name
		{
			get { return Localizator.SG.Get(2092, "Disable Outlook Today Page"); }
		}

		public string Description
		{
			get { return string.Empty; }
		}

		public bool Value
		{
			// The path carries the fixed segment 12.0, so only the policy key under that segment
			// is read and written.
			get { return RegistryHelper.GetValue(Registry.CurrentUser, @"Software\Policies\Microsoft\Office\12.0\Outlook\Today", "Disable", 0, true); }
			set { RegistryHelper.SetValue(Registry.CurrentUser, @"Software\Policies\Microsoft\Office\12.0\Outlook\Today", "Disable", value ? 1 : 0, RegistryValueKind.DWord); }
		}

		#endregion
	}
}
