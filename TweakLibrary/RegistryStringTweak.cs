using System;
using Microsoft.Win32;

/// <summary>
/// Base of the tweaks that stand for one registry string value ("yes"/"no", "1"/"0", ...):
/// True writes OnValue, False writes OffValue; a null side deletes the value instead.
/// </summary>
public abstract class RegistryStringTweak : RegistryValueTweak
{
    private readonly string onValue;
    private readonly string offValue;

    protected RegistryStringTweak(string name, RegistryKey root, string key, string valueName, string onValue, string offValue)
        : base(name, root, key, valueName)
    {
        this.onValue = onValue;
        this.offValue = offValue;
    }

    public override bool Value
    {
        get { return Equals(RegistryHelper.GetValue(root, key, valueName, null) as string, onValue); }
        set
        {
            string text = value ? onValue : offValue;
            if (text == null)
                RegistryHelper.DeleteValue(root, key, valueName);
            else
                RegistryHelper.SetValue(root, key, valueName, text, RegistryValueKind.String);
        }
    }
}
