using System.Drawing;
using System.Threading;
using System.Windows.Forms;
using Xunit;

public class ControlsTests
{
    private static Bitmap Paint(Control control)
    {
        var bitmap = new Bitmap(control.Width, control.Height);
        control.DrawToBitmap(bitmap, new Rectangle(Point.Empty, control.Size));
        return bitmap;
    }

    [Fact]
    public void FlatCheckBoxPaintsEveryStateWithPlaceholderImages()
    {
        var box = new FlatCheckBox { Text = "tweak", Size = new Size(120, 17) };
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
        using (var form = new Form())
        {
            var bar = new LoadingProgressBar { Width = 200 };
            form.Controls.Add(bar);
            form.Show();
            bar.StartAnimation();
            bar.Progress = 40;
            for (int i = 0; i < 10; i++) { Application.DoEvents(); Thread.Sleep(10); }
            var stop = new Thread(bar.StopAnimation);
            stop.Start();
            while (stop.IsAlive) Application.DoEvents();
            Assert.Equal(40, bar.Progress);
            Paint(bar);
        }
    }

    [Fact]
    public void HoverImageLabelSwapsNormalAndHoverImages()
    {
        Image normal = new Bitmap(4, 4), hover = new Bitmap(4, 4);
        var label = new HoverImageLabel { NormalImage = normal, HoverImage = hover };
        Assert.Same(normal, label.BackgroundImage);
        typeof(Control).GetMethod("OnMouseEnter", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(label, new object[] { System.EventArgs.Empty });
        Assert.Same(hover, label.BackgroundImage);
        typeof(Control).GetMethod("OnMouseLeave", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(label, new object[] { System.EventArgs.Empty });
        Assert.Same(normal, label.BackgroundImage);
    }
}
