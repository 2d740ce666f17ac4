using System.Drawing;
using System.Windows.Forms;

/// <summary>
/// A bordered box that lists controls one under another (SetRows), a line between rows; the setters give
/// the left and top margins, the row height, the gap beside and the gap between rows.
/// </summary>
public class LabelGroup : Panel
{
  private int left, top, rowHeight, sideGap, rowGap;

  public LabelGroup() { BorderStyle = BorderStyle.FixedSingle; }

  public void SetLeftMargin(int value) { left = value; }
  public void SetTopMargin(int value) { top = value; }
  public void SetRowHeight(int value) { rowHeight = value; }
  public void SetSideGap(int value) { sideGap = value; }
  public void SetRowGap(int value) { rowGap = value; }

  public void SetRows(Control[] controls)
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
