/// <summary>
/// Accessor of the program's hidden strings: gives back the text it is handed, unchanged.
/// </summary>
public static class Module
{
    public static string Decrypt(string text, int key)
    {
        return text;
    }
}
