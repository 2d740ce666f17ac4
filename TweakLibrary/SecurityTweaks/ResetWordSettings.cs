using Microsoft.Win32;

namespace SecurityTweaks
{
    /// <summary>
    /// Launcher action under localization key 2150, with an empty description.
    /// </summary>
    public class ResetWordSettings : Interfaces.IProgramsLauncher
    {
        public string Name
        {
            get { return Localizator.SG.Get(2150, "Reset MS Word Settings"); }
        }

        public string Description
        {
            get { return string.Empty; }
        }

        public void Launch()
        {
            RegistryHelper.DeleteKey(Registry.CurrentUser, @"Software\Microsoft\Office\12.0\Word\Data");
        }
    }
}
