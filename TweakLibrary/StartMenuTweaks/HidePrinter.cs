/*
 * Reads and sets Start_ShowPrinters in Explorer's Advanced settings for the current user. That
 * value says whether to show printers, so this tweak's true, meaning hide, is stored inverted.
 */
using System;
using Microsoft.Win32;

namespace StartMenuTweaks
{
    /// <summary>
    /// Hides Printers and Faxes in the Start menu.
    /// </summary>
    public class HidePrinter : Interfaces.IBooleanTweaker
    {
        #region IBooleanTweaker Members

        public string Name
        {
            get { return Localizator.SG.Get(2049, "Hide 'Printer and Fax'"); }
        }

        public string Description
        {
            get { return String.Empty; }
        }

        public bool Value
        {
            get { return RegistryHelper.GetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", "Start_ShowPrinters", 1, false); }
            // True writes DWORD 0 and false writes 1. The getter passes false as its last argument
            // where other tweaks pass true, which pairs with this inversion.
            set { RegistryHelper.SetValue(Registry.CurrentUser, @"Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", "Start_ShowPrinters", value ? 0 : 1, RegistryValueKind.DWord); }
        }

        #endregion
    }
}
