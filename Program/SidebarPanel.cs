/*
 * Keeps the status panel foldable and movable. Fold shrinks the panel to its caption while its
 * bottom edge stays still, and LoadState and SaveState carry the folded flag through AppRegistry
 * as 1 or 0. BeginMinimize lifts the panel into a borderless top-most form, and RestoreState puts
 * it back. BeginMinimize must run before EndMinimize, because EndMinimize shows the form that
 * BeginMinimize built.
 */
using System;
using System.Drawing;
using System.Windows.Forms;

/// <summary>
/// The status panel under the sidebar. A click on its caption folds it to the caption or unfolds it (its state,
/// kept under a registry name). While the main window is hidden in the tray it floats at the screen's corner
/// with a link that raises ActionClick.
/// </summary>
public class SidebarPanel : Panel
{
  private readonly Label caption = new Label { Dock = DockStyle.Top, Height = 18 };
  private readonly LinkLabel action = new LinkLabel { Text = "Restore", Dock = DockStyle.Bottom, Visible = false, LinkColor = ProductSettings.TextColor };
  private Form floating;
  private Control home;
  private Point homeLocation;
  private bool folded;
  /// <summary>
  /// Height to return to on unfold; it is set only when folding, so it means something only while
  /// folded is true.
  /// </summary>
  private int unfoldedHeight;

  public event EventHandler ActionClick;

  public bool Rounded { get; set; }
  public bool ShowIcon { get; set; }
  public bool ShowProgress { get; set; }
  public bool ShowDetails { get; set; }
  public bool ShowShadow { get; set; }
  public bool ShowHeader { get; set; }
  public Color BorderColor { get; set; }
  public Color AccentColor { get; set; }
  public Color ShadowColor { get; set; }
  public int BorderRadius { get; set; }
  public int ShadowDepth { get; set; }
  public double ShadowOpacity { get; set; }
  public string Caption { get { return caption.Text; } set { caption.Text = value; } }
  public Color CaptionColor { get { return caption.ForeColor; } set { caption.ForeColor = value; } }

  public SidebarPanel()
  {
    Controls.Add(action);
    Controls.Add(caption);
    caption.Click += (s, e) => Fold(!folded);
    action.LinkClicked += (s, e) => { if (ActionClick != null) ActionClick(this, e); };
  }

  private void Fold(bool fold)
  {
    // Asking for the current state does nothing, so LoadState reading 0 on a panel that was never
    // folded leaves it alone.
    if (fold == folded)
      return;
    if (fold)
      unfoldedHeight = Height;
    folded = fold;
    int height = fold ? caption.Height : unfoldedHeight;
    // Moves Top by the height lost or gained so the bottom edge stays put. With Height 120 and a
    // caption of 18, folding sets Top + 102 and Height 18; unfolding moves Top back by 102.
    Top += Height - height;
    Height = height;
  }

  public void LoadState(string name) { Fold(AppRegistry.Read<int>(name, 0) == 1); }
  public void SaveState(string name) { AppRegistry.Write<int>(name, folded ? 1 : 0); }

  public void BeginMinimize()
  {
    home = Parent;
    homeLocation = Location;
    Rectangle area = Screen.PrimaryScreen.WorkingArea;
    floating = new Form { FormBorderStyle = FormBorderStyle.None, ShowInTaskbar = false, TopMost = true, BackColor = BackColor,
      StartPosition = FormStartPosition.Manual, Size = Size, Location = new Point(area.Right - Width, area.Bottom - Height) };
    // Puts the panel at the form's top-left, so the form, sized like the panel, shows it whole at
    // the working area's bottom-right corner.
    Location = Point.Empty;
    floating.Controls.Add(this);
    action.Visible = true;
  }

  public void EndMinimize() { floating.Show(); }

  public void RestoreState()
  {
    if (floating == null)
      return;
    action.Visible = false;
    Location = homeLocation;
    home.Controls.Add(this);
    // The panel is already back in home when the form is disposed, so it is not disposed along
    // with the form's children.
    floating.Dispose();
    floating = null;
  }
}
