using System;
using Microsoft.Win32;

/// <summary>
/// Base of the tweaks that stand for one registry DWORD: True writes OnValue; False writes OffValue,
/// or deletes the value where there is none (a policy left unset).
/// </summary>
public abstract class RegistryDwordTweak : Interfaces.IBooleanTweaker
{
    private readonly RegistryKey root;
    private readonly string key;
    private readonly string valueName;
    private readonly int onValue;
    private readonly int? offValue;

    protected RegistryDwordTweak(string name, RegistryKey root, string key, string valueName, int onValue = 1, int? offValue = null)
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
        get { return Convert.ToInt32(RegistryHelper.GetValue(root, key, valueName, offValue ?? ~onValue)) == onValue; }
        set
        {
            if (value || offValue.HasValue)
                RegistryHelper.SetValue(root, key, valueName, value ? onValue : offValue.Value, RegistryValueKind.DWord);
            else
                RegistryHelper.DeleteValue(root, key, valueName);
        }
    }
}
