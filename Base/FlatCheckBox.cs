/*
 * Draws a check box whose box is replaced by one of six bitmaps, chosen by the enabled, checked
 * and hovered state. While the pointer is over it, the text turns bold in the checked text color.
 * The bitmaps are static: each is loaded from resources on first use and shared by every instance,
 * and a setter swaps it for all check boxes at once. Each hover change calls Refresh, so the paint
 * handler redraws the matching bitmap.
 */
using System;
using System.Drawing;
using System.Reflection;
using System.Windows.Forms;

public class FlatCheckBox : CheckBox
{
    /// <summary>
    /// Contains the bitmaps that we use to draw the CheckBox
    /// </summary>
    private const string ResourcePrefix = "DTweak.Base.Bitmaps.CheckBoxImages.";

    private bool isHovered;
    private System.Drawing.Color savedForeColor;

    private static System.Drawing.Image checkedImage;
    private static System.Drawing.Image uncheckedImage;
    private static System.Drawing.Image checkedHoverImage;
    private static System.Drawing.Image uncheckedHoverImage;
    private static System.Drawing.Image disabledCheckedImage;
    private static System.Drawing.Image disabledUncheckedImage;

    public static System.Drawing.Image CheckedImage
    {
        get { return checkedImage ?? (checkedImage = LoadBitmap(Module.Decrypt(string.Empty, 0))); }
        set { checkedImage = value; }
    }

    public static System.Drawing.Image CheckedHoverImage
    {
        get { return checkedHoverImage ?? (checkedHoverImage = LoadBitmap(Module.Decrypt(string.Empty, 14))); }
        set { checkedHoverImage = value; }
    }

    public static System.Drawing.Image DisabledCheckedImage
    {
        get { return disabledCheckedImage ?? (disabledCheckedImage = LoadBitmap(Module.Decrypt(string.Empty, 5))); }
        set { disabledCheckedImage = value; }
    }

    public static System.Drawing.Image UncheckedImage
    {
        get { return uncheckedImage ?? (uncheckedImage = LoadBitmap(Module.Decrypt(string.Empty, 1))); }
        set { uncheckedImage = value; }
    }

    public static System.Drawing.Image UncheckedHoverImage
    {
        get { return uncheckedHoverImage ?? (uncheckedHoverImage = LoadBitmap(Module.Decrypt(string.Empty, 15))); }
        set { uncheckedHoverImage = value; }
    }

    public static System.Drawing.Image DisabledUncheckedImage
    {
        get { return disabledUncheckedImage ?? (disabledUncheckedImage = LoadBitmap(Module.Decrypt(string.Empty, 11))); }
        set { disabledUncheckedImage = value; }
    }
    
    /// <summary>
    /// The resource name is the Module.Decrypt prefix with key 4 followed by the given name. When
    /// the stream comes back null, which a using block accepts, a blank 14×14 bitmap is returned
    /// instead.
    /// </summary>
    private static Bitmap LoadBitmap(string resourceName)
    {
        /* Four */
        const System.Int32 t = 4;

        using (var bitmapStream = ResourceImages.OpenResource(Module.Decrypt(string.Empty, t) + resourceName))
            return bitmapStream == null ? new Bitmap(14, 14) : new Bitmap(bitmapStream);
    }

    public FlatCheckBox()
    {
        this.Paint += HandlePaint;
        this.MouseEnter += HandleMouseEnter;
        this.MouseLeave += HandleMouseLeave;
        FlatStyle = FlatStyle.Flat;
        this.AutoSize = true;
        this.Height = 17;
        this.BackColor = ProductSettings.PanelBackColor;
    }

    private void HandleMouseLeave(object sender, EventArgs e)
    {
        this.isHovered = false;
        this.Font = new Font(this.Font, FontStyle.Regular);
        this.ForeColor = savedForeColor;
        this.Refresh();
    }

    /// <summary>
    /// The color must be saved before it is overwritten two lines below, or leaving would restore
    /// the hover color.
    /// </summary>
    private void HandleMouseEnter(object sender, EventArgs e)
    {
        this.isHovered = true;
        this.Font = new Font(this.Font, FontStyle.Bold);
        this.savedForeColor = ForeColor;
        this.ForeColor = ProductSettings.CheckedTextColor;
        this.Refresh();
    }

    /// <summary>
    /// With the default height of 17, middle is 8 and the 14-pixel square covers rows 1 to 14. The
    /// panel color is filled there over what the base control drew, and then a 14-high bitmap is
    /// drawn at row 8 - 7 = 1.
    /// </summary>
    private void HandlePaint(object sender, PaintEventArgs e)
    {
        int middle = this.Height/2;
        int SquareSize = 14;
        Graphics g = e.Graphics;
        g.FillRectangle(new Pen(ProductSettings.PanelBackColor).Brush, 0, middle - SquareSize/2, SquareSize, SquareSize);

        Image img = GetCurrentImage();
        g.DrawImage(img, 0, middle - img.Height/2);

        // With UseCachedImages on, a disabled box has its text drawn again in gray, one font
        // height from the left and 2 pixels down.
        if (ProductSettings.UseCachedImages && !this.Enabled)
        {
            g.DrawString(this.Text, this.Font, new Pen(Color.Gray).Brush, Font.Height, 2);
        }
    }

    /// <summary>
    /// Hover only counts while the box is enabled; a disabled box shows the disabled bitmap for its
    /// checked state whether or not the pointer is over it.
    /// </summary>
    private Image GetCurrentImage()
    {
        if (this.Enabled)
        {
            if (Checked)
                return this.isHovered ? CheckedHoverImage : CheckedImage;

            return this.isHovered ? UncheckedHoverImage : UncheckedImage;
        }

        return Checked ? DisabledCheckedImage : DisabledUncheckedImage;
    }
}
