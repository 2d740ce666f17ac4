/*
 * Opens a manifest resource from this class's assembly. The given name is formatted into the
 * pattern from Module.Decrypt with key 12, and any failure is rethrown wrapped with the original
 * as its inner exception.
 */
using System.IO;
using System.Reflection;

public class EmbeddedResourceReader  {
    public static Stream OpenEmbeddedResource(string name) {
        /* Twelve */
        const System.Int32 t = 12;
        try {
            name = string.Format(Module.Decrypt(string.Empty, t), name);
            return Assembly.GetAssembly(typeof(EmbeddedResourceReader)).GetManifestResourceStream(name);
        }
        catch (System.Exception ex) {
            throw new System.Exception(string.Format(Module.Decrypt(string.Empty, t), name), ex);
        }
    }
}
