using System.Drawing;
using System.Windows.Forms;

/// <summary>
/// A bordered box that lists controls one under another, a line between rows: a(controls) fills it;
/// b, c set the left and top margins, d the row height, e the gap beside and f the gap between rows.
/// </summary>
public class LabelGroup : Panel
{
  private int left, top, rowHeight, sideGap, rowGap;

  public LabelGroup() { BorderStyle = BorderStyle.FixedSingle; }

  public void b(int value) { left = value; }
  public void c(int value) { top = value; }
  public void d(int value) { rowHeight = value; }
  public void e(int value) { sideGap = value; }
  public void f(int value) { rowGap = value; }

  public void a(Control[] controls)
  {
    Controls.Clear();
    for (int i = 0; i < controls.Length; i++)
    {
      controls[i].SetBounds(left + sideGap, top + i * (rowHeight + rowGap), Width - left - 2 * sideGap, rowHeight - 1);
      Controls.Add(controls[i]);
    }
    Invalidate();
  }

  protected override void OnPaint(PaintEventArgs pe)
  {
    base.OnPaint(pe);
    for (int i = 1; i <= Controls.Count; i++)
      pe.Graphics.DrawLine(SystemPens.ControlDark, left, top + i * (rowHeight + rowGap) - 1, Width, top + i * (rowHeight + rowGap) - 1);
  }
}
