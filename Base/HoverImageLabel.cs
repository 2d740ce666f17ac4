/*
 * Shows a background image on a label and swaps it for a second image while the pointer is over
 * it. Each state is built from an optional source bitmap with an optional overlay image drawn over
 * it at the origin. The result is kept in a working image that mouse enter and mouse leave assign
 * to BackgroundImage. Setting a normal property rebuilds and shows the normal image at once, while
 * setting a hover property only rebuilds it, so the hover image first appears on the next mouse
 * enter. Errors go to a message box instead of being thrown.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

public class HoverImageLabel : Label, ISupportInitialize
{
    private bool ishovered;
    /// <summary>
    /// This is read only when an image is shown, so changing it takes effect on the next mouse
    /// enter or leave.
    /// </summary>
    private bool showborder;
    private Image normalworking;
    private Image hoverworking;
    private Image normalsource;
    private Image hoversource;
    private Image normalimage;
    private Image hoverimage;

    public HoverImageLabel() 
    {
        InitializeComponent();
        this.MouseEnter += new EventHandler(mouseenter);
        this.MouseLeave += new EventHandler(mouseleave);
        this.BackgroundImageLayout = ImageLayout.None;
    }

    public bool IsHovered
    {
        get { return ishovered; }
        set { ishovered = value; }
    }

    public bool ShowBorder
    {
        get { return showborder; }
        set { showborder = value; }
    }

    public Image NormalSource
    {
        get { return normalsource; }
        set { 
            normalsource = value;
            updatestate();
        }
    }

    public Image HoverSource
    {
        get { return hoversource; }
        set { 
            hoversource = value;
            updatehoverstate();
        }
    }

    public Image NormalImage
    {
        get { return normalimage; }
        set { 
            normalimage = value;
            updatestate();
        }
    }

    public Image HoverImage
    {
        get { return hoverimage; }
        set {
            this.hoverimage = value;
            updatehoverstate();
        }
    }

    private void shownormalimage()
    {

        try
        {
            lock (this)
            {
                // With a border on, black lines are drawn at the top row and at y = Height
                // directly into the working bitmap on every show. When no normal source is set,
                // the working image is the NormalImage object itself, so the lines land in that
                // image.
                if (normalworking != null && showborder)
                {
                    Pen p = new Pen(Color.Black, 1);
                    Graphics g = Graphics.FromImage(normalworking);
                    try
                    {
                        g.DrawLine(p, 0, 0, this.Width, 0);
                        g.DrawLine(p, 0, this.Height, this.Width, this.Height);
                    }
                    finally
                    {
                        if (g != null)
                            g.Dispose();
                        p.Dispose();
                    }
                }

                this.BackgroundImage = normalworking;
            }
        }
        catch (Exception ex)
        {
            MessageBox.Show(ex.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
        
    }

    private void showhoverimage()
    {
        try
        {
            lock (this)
            {
                // This draws the same border as the normal state, on the hover working image.
                if (hoverworking != null && showborder)
                {
                    Pen p = new Pen(Color.Black, 1);
                    Graphics g = Graphics.FromImage(hoverworking);

                    try
                    {
                        g.DrawLine(p, 0, 0, this.Width, 0);
                        g.DrawLine(p, 0, this.Height, this.Width, this.Height);
                    }
                    finally
                    {
                        if (g!= null)
                            g.Dispose();
                        p.Dispose();
                    }
                }

                this.BackgroundImage = hoverworking;
            }
        }
        catch (Exception ex)
        {
            MessageBox.Show(ex.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
    }

    private void updatestate()
    {
        try
        {
            lock (this)
            {
                // Without a source the overlay is used as it is, not copied. If the overlay is
                // also null, the background is cleared.
                if (normalsource == null)
                {
                    normalworking = normalimage;
                    shownormalimage();
                    return;
                }

                // The source is copied into a new bitmap so the overlay is drawn onto the copy and
                // the source stays unchanged.
                normalworking = new Bitmap(normalsource);

                if (normalimage != null)
                {
                    Graphics g = Graphics.FromImage(normalworking);
                    try
                    {
                        g.DrawImage(normalimage, 0, 0);
                    }
                    finally
                    {
                        if (g != null)
                            g.Dispose();
                    }
                }

                shownormalimage();
            }
        }
        catch (Exception ex)
        {
            MessageBox.Show(ex.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
    }

    private void updatehoverstate()
    {
        try
        {
            lock (this)
            {
                // Unlike updatestate, this shows nothing; mouseenter displays the result.
                if (hoversource == null)
                {
                    hoverworking = hoverimage;
                    return;
                }

                hoverworking = new Bitmap(hoversource);

                if (hoverimage != null)
                {
                    Graphics g = Graphics.FromImage(hoverworking);
                    try
                    {
                        g.DrawImage(hoverimage, 0, 0);
                    }
                    finally
                    {
                        if (g != null)
                            g.Dispose();
                    }
                }
            }
        }
        catch (Exception ex)
        {
            MessageBox.Show(ex.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error);
        }
    }

    private void mouseenter(object sender, EventArgs e)
    {
        showhoverimage();
    }

    private void mouseleave(object sender, EventArgs e)
    {
        shownormalimage();
    }

    /// <summary>
    /// This method is empty and batches nothing, so each image setter rebuilds as soon as it is
    /// called, including during designer setup.
    /// </summary>
    public void BeginInit()
    {
    }

    public void EndInit()
    {
    }

    #region Component Designer generated code

    private System.ComponentModel.IContainer components;

    protected override void Dispose(bool disposing)
    {
        if (disposing && (components != null))
        {
            components.Dispose();
        }
        base.Dispose(disposing);
    }

    private void InitializeComponent()
    {
        this.components = new System.ComponentModel.Container();
    }
    #endregion
}
