/*
 * Exercises three custom controls without a main window. FlatCheckBox is painted in each enabled
 * and checked combination. LoadingProgressBar is animated on its own STA thread with a form and a
 * message pump. HoverImageLabel is checked to swap its background image when the protected mouse
 * enter and leave handlers run by reflection.
 */
using System.Drawing;
using System.Threading;
using System.Windows.Forms;
using Xunit;

public class ControlsTests
{
    /// <summary>
    /// Renders the control into a bitmap of its own size, which runs its paint code. The callers
    /// drop the bitmap, since only an exception there matters.
    /// </summary>
    private static Bitmap Paint(Control control)
    {
        var bitmap = new Bitmap(control.Width, control.Height);
        control.DrawToBitmap(bitmap, new Rectangle(Point.Empty, control.Size));
        return bitmap;
    }

    [Fact]
    public void FlatCheckBoxPaintsEveryStateWithBlankImages()
    {
        var box = new FlatCheckBox { Text = "tweak", Size = new Size(120, 17) };
        // Four passes cover enabled and disabled, each checked and unchecked. The test has no
        // assert, so it passes when no paint throws.
        foreach (bool enabled in new[] { true, false })
            foreach (bool check in new[] { true, false })
            {
                box.Enabled = enabled;
                box.Checked = check;
                Paint(box);
            }
    }

    [Fact]
    public void LoadingProgressBarAnimatesShowsProgressAndStops()
    {
        int progress = 0;
        System.Exception error = null;
        // The bar lives on a background STA thread so that a hang in StopAnimation shows as a
        // failed Join instead of blocking the test run. Any exception is carried out through
        // error.
        var ui = new Thread(() =>
        {
            try
            {
                using (var form = new Form())
                {
                    var bar = new LoadingProgressBar { Width = 200 };
                    form.Controls.Add(bar);
                    form.Show();
                    bar.StartAnimation();
                    bar.Progress = 40;
                    // Ten pumped rounds of about 10 ms give the animation time to tick while this
                    // thread still processes messages.
                    for (int i = 0; i < 10; i++) { Application.DoEvents(); Thread.Sleep(10); }
                    Thread.Sleep(50); // the animation thread now asks this thread, which pumps no messages, to repaint the bar
                    bar.StopAnimation();
                    progress = bar.Progress;
                    Paint(bar);
                }
            }
            catch (System.Exception e) { error = e; }
        }) { IsBackground = true };
        ui.SetApartmentState(ApartmentState.STA);
        ui.Start();
        // Five seconds bounds the whole thread. Progress still 40 afterwards shows that stopping
        // the animation keeps the value set.
        Assert.True(ui.Join(5000), "StopAnimation on the bar's own thread never returned");
        Assert.Null(error);
        Assert.Equal(40, progress);
    }

    [Fact]
    public void HoverImageLabelSwapsNormalAndHoverImages()
    {
        Image normal = new Bitmap(4, 4), hover = new Bitmap(4, 4);
        var label = new HoverImageLabel { NormalImage = normal, HoverImage = hover };
        Assert.Same(normal, label.BackgroundImage);
        // OnMouseEnter and OnMouseLeave are protected, so reflection on Control calls them in
        // place of real pointer movement.
        typeof(Control).GetMethod("OnMouseEnter", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(label, new object[] { System.EventArgs.Empty });
        Assert.Same(hover, label.BackgroundImage);
        typeof(Control).GetMethod("OnMouseLeave", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(label, new object[] { System.EventArgs.Empty });
        Assert.Same(normal, label.BackgroundImage);
    }
}
