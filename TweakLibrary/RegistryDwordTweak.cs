using System;
using Microsoft.Win32;

/// <summary>
/// Base of the tweaks that stand for one registry DWORD: True writes OnValue; False writes OffValue,
/// or deletes the value where there is none (a policy left unset).
/// </summary>
public abstract class RegistryDwordTweak : RegistryValueTweak
{
    private readonly int onValue;
    private readonly int? offValue;

    protected RegistryDwordTweak(string name, RegistryKey root, string key, string valueName, int onValue = 1, int? offValue = null)
        : base(name, root, key, valueName)
    {
        this.onValue = onValue;
        this.offValue = offValue;
    }

    public override bool Value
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
