/*
 * Builds a borderless window that draws its own caption, drag handling and caption buttons on one
 * docked panel, and derived forms add their controls to that panel. The constructor wires every
 * piece. The caption label moves the window while the left button is held. The four buttons get
 * text glyphs and are placed again from the right edge on each panel layout. The form's Text is
 * copied into the caption label. Closing goes through the virtual CheckAndClose so a subclass can
 * change it, and the help button raises ConfigClick.
 */
using System;
using System.Drawing;
using System.Windows.Forms;

/// <summary>
/// Borderless window with the program's own chrome: a caption that drags the window,
/// close, minimize, maximize and help buttons over a client panel.
/// </summary>
public class BaseForm : Form
{
    protected Label titleLabel = new Label();
    protected Panel panel = new Panel();
    protected PictureBox closeBox = new PictureBox();
    protected PictureBox minimizeBox = new PictureBox();
    protected PictureBox maximizeBox = new PictureBox();
    protected PictureBox helpBox = new PictureBox();
    protected PictureBox titleIconBox = new PictureBox();

    public event EventHandler ConfigClick;

    /// <summary>
    /// Point where the mouse was pressed inside the caption label; each mouse move shifts the
    /// window by the distance from it.
    /// </summary>
    private Point dragStart;

    public BaseForm()
    {
        FormBorderStyle = FormBorderStyle.None;
        StartPosition = FormStartPosition.CenterScreen;
        BackColor = ProductSettings.PanelBackColor;
        ForeColor = ProductSettings.TextColor;

        panel.Dock = DockStyle.Fill;
        panel.BackColor = Color.Transparent;
        titleIconBox.SetBounds(1, 1, 16, 16);
        titleLabel.SetBounds(18, 0, 600, 18);
        titleLabel.ForeColor = ProductSettings.TextColor;
        titleLabel.BackColor = Color.Transparent;
        titleLabel.MouseDown += (s, e) => dragStart = e.Location;
        titleLabel.MouseMove += OnTitleMouseMove;

        // The array order sets the right-to-left order on screen, and each glyph pairs with its
        // button by index.
        PictureBox[] buttons = { closeBox, maximizeBox, minimizeBox, helpBox };
        string[] glyphs = { "x", "□", "_", "?" };
        for (int i = 0; i < buttons.Length; i++)
        {
            buttons[i].Size = new Size(18, 18);
            buttons[i].Anchor = AnchorStyles.Top | AnchorStyles.Right;
            buttons[i].Cursor = Cursors.Hand;
            buttons[i].Image = DrawGlyph(glyphs[i]);
        }

        // The lambda calls the virtual method, so an override in a derived form runs instead of
        // the plain Close.
        closeBox.Click += (s, e) => CheckAndClose(s, e);
        minimizeBox.Click += (s, e) => WindowState = FormWindowState.Minimized;
        maximizeBox.Click += (s, e) => WindowState = WindowState == FormWindowState.Maximized ? FormWindowState.Normal : FormWindowState.Maximized;
        helpBox.Click += (s, e) => ConfigClick?.Invoke(this, e);

        panel.Controls.AddRange(new Control[] { closeBox, maximizeBox, minimizeBox, helpBox, titleIconBox, titleLabel });
        // Placing the buttons again on every Layout keeps them flush right after a resize. With a
        // 518-pixel panel, close sits at x 500, maximize at 482, minimize at 464 and help at 446.
        panel.Layout += (s, e) =>
        {
            for (int i = 0; i < buttons.Length; i++)
                buttons[i].Location = new Point(panel.Width - 18 * (i + 1), 0);
        };
        Controls.Add(panel);
        // Derived forms set Text, and this handler keeps the caption label in step with it.
        TextChanged += (s, e) => titleLabel.Text = Text;
    }

    /// <summary>
    /// The label moves with the window, so the pointer's offset from dragStart is the distance the
    /// window still has to travel, and the window follows the cursor.
    /// </summary>
    private void OnTitleMouseMove(object sender, MouseEventArgs e)
    {
        if (e.Button == MouseButtons.Left)
            Location = new Point(Location.X + e.X - dragStart.X, Location.Y + e.Y - dragStart.Y);
    }

    private Image DrawGlyph(string glyph)
    {
        var bitmap = new Bitmap(18, 18);
        using (var g = Graphics.FromImage(bitmap))
            g.DrawString(glyph, SystemFonts.DefaultFont, new SolidBrush(ProductSettings.TextColor), 3, 2);
        return bitmap;
    }

    /// <summary>
    /// The close box's check before the window closes.
    /// </summary>
    protected virtual void CheckAndClose(object sender, EventArgs e)
    {
        Close();
    }
}
