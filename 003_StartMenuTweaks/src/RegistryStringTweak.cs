using System;
using Microsoft.Win32;

/// <summary>
/// Base of the tweaks that stand for one registry string value ("yes"/"no", "1"/"0", ...):
/// True writes OnValue, False writes OffValue; a null side deletes the value instead.
/// </summary>
public abstract class RegistryStringTweak : Interfaces.IBooleanTweaker
{
    private readonly RegistryKey root;
    private readonly string key;
    private readonly string valueName;
    private readonly string onValue;
    private readonly string offValue;

    protected RegistryStringTweak(string name, RegistryKey root, string key, string valueName, string onValue, string offValue)
    {
        Name = name;
        this.root = root;
        this.key = key;
        this.valueName = valueName;
        this.onValue = onValue;
        this.offValue = offValue;
    }

    public string Name { get; }

    public string Description
    {
        get { return string.Empty; }
    }

    public bool Value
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
