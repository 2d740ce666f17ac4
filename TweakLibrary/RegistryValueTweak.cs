using Microsoft.Win32;

/// <summary>
/// Base of the tweaks that stand for one registry value: where it is kept, and the tweak's name.
/// </summary>
public abstract class RegistryValueTweak : Interfaces.IBooleanTweaker
{
    protected readonly RegistryKey root;
    protected readonly string key;
    protected readonly string valueName;

    protected RegistryValueTweak(string name, RegistryKey root, string key, string valueName)
    {
        Name = name;
        this.root = root;
        this.key = key;
        this.valueName = valueName;
    }

    public string Name { get; }

    public string Description
    {
        get { return string.Empty; }
    }

    public abstract bool Value { get; set; }
}
