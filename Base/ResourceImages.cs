/*
 * Supplies the program's images and icons from resources embedded in the assembly that holds this
 * class. Each parameterless getter passes a name built by Module.Decrypt from its own constant to
 * LoadBitmap. It keeps the result in its own static field on the first call and returns that same
 * instance afterwards. LoadBitmap, LoadIcon and LoadIconAsBitmap each prefix the requested name,
 * open it through OpenResource and fall back to a blank image when nothing is found. They rethrow
 * any failure wrapped with the name. Only GetLockedImageClone takes syncRoot for its first load.
 */
using System;
using System.Reflection;
using System.Drawing;
using System.Drawing.Imaging;
using System.Drawing.Drawing2D;

public static class ResourceImages
{
    /// <summary>
    /// Each field is null until its getter's first call and then holds the one instance every later
    /// call returns. The images stay owned by this class, so a caller that disposes one leaves
    /// every later caller of that getter with a disposed image.
    /// </summary>
    private static Image lockedImage;
    private static Image image16;
    private static Image cachedImage;
    private static Image image10;
    private static Image image9;
    private static Image image1;
    private static Image image0;
    private static Image image8;
    private static Image image13;
    /// <summary>
    /// image1, image1Alternate and image1Secondary are filled from the same constant yet are
    /// separate caches, so each of their getters loads and keeps its own Image object.
    /// </summary>
    private static Image image1Alternate;
    private static Image image8Alternate;
    private static Image image12;
    private static Image image5;
    private static Image image2;
    private static Image image1Secondary;
    private static Image image12Alternate;
    private static Image image15;
    private static Image image8Secondary;
    private static Image image9Alternate;
    private static Image image11;
    private static Image image12Secondary;
    private static Image image17;
    private static Image image18;
    private static Image image7;
    private static Image image13Alternate;

    private static readonly object syncRoot = new object();

    public static Image GetLockedImageClone()
    {
        /* Nine */
        const System.Int32 t = 9;

        // The lock covers both the null check and the load, so two callers arriving together
        // cannot both load and store; the second waits and gets the first one's clone.
        lock (syncRoot)
        {
            // Whichever settings branch runs, the bitmap from LoadBitmap is disposed at the end of
            // its using block, and the field keeps the clone taken from it.
            if (lockedImage == null)
                if (ProductSettings.IsLocked)
                    using (Image image = LoadBitmap(Module.Decrypt(string.Empty, t))) lockedImage = (Image) image.Clone();
                else if (ProductSettings.UseCachedImages)
                    using (Image image = LoadBitmap(Module.Decrypt(string.Empty, t))) lockedImage = (Image) image.Clone();
                else
                    using (Image image = LoadBitmap(Module.Decrypt(string.Empty, t))) lockedImage = (Image) image.Clone();

            return lockedImage;
        }
    }

    /// <summary>
    /// Caches under the constant 2 in cachedImage; GetImage2 uses the same constant but its own
    /// field, so the two return different objects.
    /// </summary>
    public static Image LoadCachedImage()
    {
        /* Two */
        const System.Int32 t = 2;

        if (cachedImage == null)
            if (ProductSettings.UseCachedImages)
                cachedImage = LoadBitmap(Module.Decrypt(string.Empty, t));
            else
                cachedImage = LoadBitmap(Module.Decrypt(string.Empty, t));

        return cachedImage;
    }

    public static Image GetImage16()
    {
        /* Sixteen */
        const System.Int32 t = 16;

        if (image16 == null)
            image16 = LoadBitmap(Module.Decrypt(string.Empty, t));

        return image16;
    }

    public static Image GetImage10()
    {
        /* Ten */
        const System.Int32 t = 10;

        if (image10 == null)
            image10 = LoadBitmap(Module.Decrypt(string.Empty, t));

        return image10;
    }

    /// <summary>
    /// The first call finds image9 null, loads with the name from constant 9 and stores it; a
    /// second call skips the load and returns that stored object.
    /// </summary>
    public static Image GetImage9()
    {
        /* Nine */
        const System.Int32 t = 9;

        if (image9 == null)
            image9 = LoadBitmap(Module.Decrypt(string.Empty, t));

        return image9;
    }

    public static Image GetImage1()
    {
        /* One */
        const System.Int32 t = 1;

        if (image1 == null)
            image1 = LoadBitmap(Module.Decrypt(string.Empty, t));

        return image1;
    }

    public static Image GetImage0()
    {
        /* Zero */
        const System.Int32 t = 0;

        if (image0 == null)
            image0 = LoadBitmap(Module.Decrypt(string.Empty, t));

        return image0;
    }

    public static Image GetImage8()
    {

        /* Eight */
        const System.Int32 t = 8;

        if (image8 == null)
            image8 = LoadBitmap(Module.Decrypt(string.Empty, t));

        return image8;
    }

    public static Image GetImage13()
    {
        /* Thirteen */
        const System.Int32 t = 13;

        if (image13 == null)
            image13 = LoadBitmap(Module.Decrypt(string.Empty, t));

        return image13;
    }

    public static Image GetImage1Alternate()
    {
        /* One */
        const System.Int32 t = 1;

        if (image1Alternate == null)
            image1Alternate = LoadBitmap(Module.Decrypt(string.Empty, t));

        return image1Alternate;
    }

    public static Image GetImage8Alternate()
    {
        /* Eight */
        const System.Int32 t = 8;

        if (image8Alternate == null)
            image8Alternate = LoadBitmap(Module.Decrypt(string.Empty, t));

        return image8Alternate;
    }

    public static Image GetImage12()
    {
        /* Twelve */
        const System.Int32 t = 12;

        if (image12 == null)
            image12 = LoadBitmap(Module.Decrypt(string.Empty, t));

        return image12;
    }

    public static Image GetImage5()
    {
        /* Five */
        const System.Int32 t = 5;

        if (image5 == null)
            image5 = LoadBitmap(Module.Decrypt(string.Empty, t));

        return image5;
    }

    public static Image GetImage18()
    {
        /* Eighteen */
        const System.Int32 t = 18;

        if (image18 == null)
            image18 = LoadBitmap(Module.Decrypt(string.Empty, t));

        return image18;
    }

    public static Image GetImage7()
    {
        /* Seven */
        const System.Int32 t = 7;

        if (image7 == null)
            image7 = LoadBitmap(Module.Decrypt(string.Empty, t));

        return image7;
    }

    public static Image GetImage2()
    {
        /* Two */
        const System.Int32 t = 2;

        if (image2 == null)
            image2 = LoadBitmap(Module.Decrypt(string.Empty, t));

        return image2;
    }

    public static Image GetImage1Secondary()
    {
        /* One */
        const System.Int32 t = 1;

        if (image1Secondary == null)
            image1Secondary = LoadBitmap(Module.Decrypt(string.Empty, t));

        return image1Secondary;
    }

    public static Image GetImage12Alternate()
    {
        /* Twelve */
        const System.Int32 t = 12;

        if (image12Alternate == null)
            image12Alternate = LoadBitmap(Module.Decrypt(string.Empty, t));

        return image12Alternate;
    }

    public static Image GetImage8Secondary()
    {
        /* Eight */
        const System.Int32 t = 8;

        if (image8Secondary == null)
            image8Secondary = LoadBitmap(Module.Decrypt(string.Empty, t));

        return image8Secondary;
    }

    public static Image GetImage9Alternate()
    {
        /* Nine */
        const System.Int32 t = 9;

        if (image9Alternate == null)
            image9Alternate = LoadBitmap(Module.Decrypt(string.Empty, t));

        return image9Alternate;
    }

    public static Image GetImage15()
    {
        /* Fifteen */
        const System.Int32 t = 15;

        if (image15 == null)
            image15 = LoadBitmap(Module.Decrypt(string.Empty, t));

        return image15;
    }

    public static Image GetImage11()
    {
        /* Eleven */
        const System.Int32 t = 11;

        if (image11 == null)
            image11 = LoadBitmap(Module.Decrypt(string.Empty, t));

        return image11;
    }

    public static Image GetImage12Secondary()
    {
        /* Twelve */
        const System.Int32 t = 12;

        if (image12Secondary == null)
            image12Secondary = LoadBitmap(Module.Decrypt(string.Empty, t));

        return image12Secondary;
    }

    public static Image GetImage17()
    {
        /* Seventeen */
        const System.Int32 t = 17;

        if (image17 == null)
            image17 = LoadBitmap(Module.Decrypt(string.Empty, t));

        return image17;
    }

    public static Image GetImage13Alternate()
    {
        /* Thirteen */
        const System.Int32 t = 13;

        if (image13Alternate == null)
            image13Alternate = LoadBitmap(Module.Decrypt(string.Empty, t));

        return image13Alternate;
    }

    /// <summary>
    /// Returns a new bitmap of exactly the requested size, owned by the caller and not cached; with
    /// no resource found it is a blank image of that size.
    /// </summary>
    public static Bitmap LoadIconAsBitmap(string resourceName, Size size)
    {
        /* Two */
        const System.Int32 t = 2;

        try
        {
            // A null stream gives a null icon, and C# using accepts null, so the chain goes on
            // without throwing.
            using (var stream = OpenResource(Module.Decrypt(string.Empty, t) + resourceName))
            using (var icon = stream == null ? null : new Icon(stream))
            using (var iconBitmap = icon == null ? new Bitmap(size.Width, size.Height) : icon.ToBitmap())
            {
                // A Width or Height of zero or less makes the Bitmap constructors throw, which the
                // catch below rewraps.
                var resized = new Bitmap(size.Width, size.Height);
                using (var graphics = Graphics.FromImage(resized))
                {
                    graphics.SmoothingMode = SmoothingMode.AntiAlias;
                    // Scales the icon's own size to the target, e.g. a 32 by 32 icon drawn into 16
                    // by 16.
                    graphics.InterpolationMode = InterpolationMode.HighQualityBicubic;
                    graphics.DrawImage(iconBitmap, 0, 0, size.Width, size.Height);
                }
                // Only resized leaves the method; the stream, icon and source bitmap are disposed
                // as the using blocks close.
                return resized;
            }
        }
        catch (Exception e)
        {
            // Keeps the failure as the inner exception and puts the caller's unprefixed
            // resourceName between two Decrypt strings.
            throw new Exception(Module.Decrypt(string.Empty, t)+ resourceName + Module.Decrypt(string.Empty, t), e);
        }
    }

    /// <summary>
    /// With no resource found, builds an icon from the handle of a blank 16 by 16 bitmap, so the
    /// result is never null.
    /// </summary>
    public static Icon LoadIcon(string resourceName)
    {
        /* Eighteen */
        const System.Int32 t = 18;

        try
        {
            // Overwriting the parameter means the catch shows the prefixed name whenever this line
            // has run.
            resourceName = Module.Decrypt(string.Empty, t) + resourceName;
            var stream = OpenResource(resourceName);
            return stream == null ? Icon.FromHandle(new Bitmap(16, 16).GetHicon()) : new Icon(stream);
        }
        catch (Exception ex)
        {
            throw new Exception(Module.Decrypt(string.Empty, t) + resourceName + Module.Decrypt(string.Empty, t), ex);
        }
    }

    /// <summary>
    /// Every parameterless getter goes through here; each call makes a new Bitmap, and caching is
    /// left to the getters.
    /// </summary>
    public static Image LoadBitmap(string resourceName)
    {
        /* One */
        const System.Int32 t = 1;
        try
        {
            resourceName = Module.Decrypt(string.Empty, t) + resourceName;
            var stream = OpenResource(resourceName);
            // Callers get either a non-null image, blank 16 by 16 when no resource is found, or an
            // exception.
            return stream == null ? new Bitmap(16, 16) : new Bitmap(stream);
        }
        catch (Exception ex)
        {
            throw new Exception(Module.Decrypt(string.Empty, t) + resourceName + Module.Decrypt(string.Empty, t), ex);
        }
    }

    /// <summary>
    /// The embedded resource of that name; null where the name is empty or finds nothing.
    /// </summary>
    internal static System.IO.Stream OpenResource(string name)
    {
        // Looks in the assembly containing ResourceImages, not the caller's, so resources must be
        // embedded beside this class.
        return name.Length == 0 ? null : Assembly.GetAssembly(typeof(ResourceImages)).GetManifestResourceStream(name);
    }
}
