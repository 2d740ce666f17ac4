using System;
using System.Drawing;
using System.Windows.Forms;

/// <summary>
/// Whether a tweak was changed in this session (TweakControlFactory marks each write).
/// </summary>
public static class ChangeTracker
{
  private static bool changed;

  public static void MarkChanged() { changed = true; }
  public static bool HasPendingChanges() { return changed; }
}

/// <summary>
/// Navigation by page type: Open raises NeedLoadPage with the type as sender; a request made before
/// the main window is shown (Initialize) waits for it.
/// </summary>
public static class PageNavigator
{
  public static event EventHandler NeedLoadPage;
  private static Type waiting;
  private static bool ready;

  public static void Open(Type pageType)
  {
    if (ready && NeedLoadPage != null)
      NeedLoadPage(pageType, EventArgs.Empty);
    else
      waiting = pageType;
  }

  public static void Initialize()
  {
    ready = true;
    if (waiting != null)
      Open(waiting);
  }
}

/// <summary>
/// Gives a control the colours of the program's theme.
/// </summary>
public static class ThemeManager
{
  public static void Register(Control control)
  {
    control.BackColor = ProductSettings.IsDarkTheme ? ProductSettings.DarkPanelColor : ProductSettings.PanelBackColor;
  }
}

/// <summary>
/// Fits a window, at its saved size, into the screen's working area.
/// </summary>
public static class WindowHelper
{
  public static void Register(Form form)
  {
    Rectangle area = Screen.FromControl(form).WorkingArea;
    form.Size = new Size(Math.Min(form.Width, area.Width), Math.Min(form.Height, area.Height));
  }
}

/// <summary>
/// Builds the hardware report's table (DocumentBuilder) in the background while the main window starts.
/// </summary>
public static class SetTable
{
  public static DocumentBuilder Table;

  public static void Start()
  {
    try
    {
      DocumentBuilder table = new DocumentBuilder();
      table.Build();
      Table = table;
    }
    catch (Exception ex) { MessageDialog.LogException(ex); }
  }
}
