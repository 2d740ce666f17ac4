/*
 * Links NoStartMenuMFUprogramsList in the current user's Explorer policies to a switch, stored as
 * DWORD 1 or 0.
 */
using System;
using Microsoft.Win32;


namespace StartMenuTweaks
{
    /// <summary>
    /// Removes the frequent programs list button from the start menu
    /// </summary>
    public class RemoveFrequentPorgams : Interfaces.IBooleanTweaker
	{
		#region IBooleanTweaker Members

		public string Name
		{
            get { return Localizator.SG.Get(2138, "Remove 'Frequent Programs' list"); }
		}

		public string Description
		{
            get { return String.Empty; }
		}

		public bool Value
		{
			// The value name must keep this exact spelling in both getter and setter, or reads
			// will not find what was written.
			get { return RegistryHelper.GetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoStartMenuMFUprogramsList", 0, true); }
			set { RegistryHelper.SetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoStartMenuMFUprogramsList", value ? 1 : 0, RegistryValueKind.DWord); }
		}

		#endregion
	}
}
