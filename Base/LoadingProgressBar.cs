/*
 * Draws a busy indicator. A background thread moves an offset and asks the UI thread to repaint
 * every 10 ms. OnPaint draws a bitmap centred on that offset inside a border, and a percentage
 * once a value is set. StartAnimation launches the thread, and StopAnimation or Dispose clears
 * Active so the loop ends.
 */
using System;
using System.Windows.Forms;
using System.Drawing;
using System.Threading;

public class LoadingProgressBar : UserControl
{
    private const int BarWidth = 3;
    private int m_nBarOffset;
    private Thread m_animationThread;
    /// <summary>
    /// The field is volatile so the animation thread sees the UI thread's writes to it.
    /// </summary>
    private volatile bool Active;
    private bool m_movingRight = true;
    private int m_nValue;
    private readonly Image m_carImage;
    private readonly bool m_bGradiantSet;
    private readonly int m_carWidth = 50;
    private System.ComponentModel.IContainer components;
    private readonly object dataMLock = new object();


    public LoadingProgressBar()
    {
        InitializeComponent();

        m_carImage = ResourceImages.LoadBitmap("progress_empty");
        m_carWidth = m_carImage.Width;
        m_bGradiantSet = false;
    }


    public void StartAnimation()
    {
        m_animationThread = new Thread(DoAnimation) {Priority = ThreadPriority.Highest, Name = "Loading bar"};
        Active = true;
        m_animationThread.Start();
    }

    protected override void OnPaint(PaintEventArgs e)
    {
        lock (dataMLock)
        {
            Graphics g = e.Graphics;
            base.OnPaint(e);
            Pen textPen = new Pen(ProductSettings.SeparatorColor);
            Brush brush = textPen.Brush;

            int carLocation = (Width * m_nBarOffset / Width);

            // The bitmap is centred on the offset, half its width on each side, so at either end
            // half of it falls outside the bar.
            g.DrawImage(m_carImage, carLocation - (m_carWidth / 2), 1);

            Pen borderPen = new Pen(ProductSettings.SeparatorColor);
            Rectangle borderRectangle = new Rectangle(0, 0, Width - 1, Height - 1);
            g.DrawRectangle(borderPen, borderRectangle);

            if (m_nValue > 0)
                g.DrawString((m_nValue * 100 / Width) + "%", Font, brush, (Width / 2) - 10, 1);

            textPen.Dispose();
            borderPen.Dispose();
        }
    }


    private void DoAnimation()
    {
        if (DesignMode)
            return;

        while (Active)
        {
            if (IsDisposed)
                return;

            if (m_bGradiantSet)
            {
                if (m_nBarOffset < m_nValue)
                    m_nBarOffset++;
            }
            else
            {
                // The offset moves 3 pixels per tick, is clamped at the ends and then reverses. At
                // a width of 439, 438 becomes 441, is clamped to 439 and starts moving left.
                if (m_movingRight)
                    m_nBarOffset += BarWidth;
                else
                    m_nBarOffset -= BarWidth;

                if (m_nBarOffset >= Width)
                {
                    m_nBarOffset = Width;
                    m_movingRight = false;
                }
                else if (m_nBarOffset <= 0)
                {
                    m_nBarOffset = 0;
                    m_movingRight = true;
                }
            }

            try
            {
                if (!IsDisposed && IsHandleCreated)
                {
                    if (!Active)
                        return;

                    // A control may only be painted on its own thread, so BeginInvoke hands the
                    // repaint to the UI thread without waiting. If that call throws, the catch
                    // ends the thread.
                    BeginInvoke(new MethodInvoker(Refresh));
                }
            }
            catch
            {
                return;
            }

            Thread.Sleep(10);
        }
    }

    /// <summary>
    /// The value is kept in pixels, and integer scaling loses precision. At a width of 439, setting
    /// 50 stores 219, and reading gives 21900 / 439 = 49, which is also the percentage OnPaint
    /// shows.
    /// </summary>
    public int Progress
    {
        get{ return m_nValue * 100 / Width; }
        set { m_nValue = value * Width / 100; }
    }

    /// <summary>
    /// Join waits for the loop to pass its current 10 ms sleep. If StartAnimation was never called,
    /// the exception from the null thread is caught and ignored.
    /// </summary>
    public void StopAnimation()
    {
        try
        {
            Active = false;
            if (m_animationThread.IsAlive)
                m_animationThread.Join();
        }
        catch (Exception exception)
        {
            MessageDialog.IgnoreException(exception);
        }
    }

    protected override void Dispose(bool disposing)
    {
        Active = false;
        if (disposing && components != null)
        {
            components.Dispose();
        }
        base.Dispose(disposing);
    }
    #region Component Designer generated code

    /// <summary> 
    /// Required method for Designer support - do not modify 
    /// the contents of this method with the code editor.
    /// </summary>
    private void InitializeComponent()
    {
        this.SuspendLayout();
        // 
        // LoadingProgressBar
        // 
        this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
        this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
        this.BackgroundImageLayout = ImageLayout.Stretch;
        this.DoubleBuffered = true;
        this.Name = "CSexyProgressBar";
        this.Size = new System.Drawing.Size(439, 19);
        this.ResumeLayout(false);

    }

    #endregion
}
