using System.Resources;

namespace Localizator
{
    /// <summary>
    /// Localized text by id; the fallback text where the loaded resources hold none.
    /// </summary>
    public static class SG
    {
        public static ResourceManager Resources;

        public static string Get(int id, string fallback)
        {
            string text = null;
            try { text = Resources?.GetString(id.ToString()); }
            catch (MissingManifestResourceException) { }
            return text ?? fallback;
        }

        public static string Tr(string fallback, int id)
        {
            return Get(id, fallback);
        }

        public static string Tr(string fallback, int id, params object[] args)
        {
            return string.Format(Get(id, fallback), args);
        }
    }
}
