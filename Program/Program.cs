/*
 * Runs the program's startup once and then hands control to the main window. It first sets up
 * logging, registry settings, the session and localization. A named mutex keeps only one instance
 * running, and an optional platform notice can end startup before anything is shown. Next it shows
 * the splash screen, prepares the data folder and trims the temp file. Finally it runs MainWindow
 * until that window closes. Failures at each stage are passed to MessageDialog.ReportException,
 * with a plain message box used when reporting itself fails.
 */
using System;
using System.Windows.Forms;
using System.IO;
using System.Reflection;
using System.Threading;

using Interfaces;

internal class Program
{
  #region Methods
  /// <summary>
  /// The main entry point for the application.
  /// </summary>
  [STAThread]
  private static void Main()
  {
    // The same value is passed as the second argument to every Module.Decrypt call.
    const int iii = 13;
    Application.EnableVisualStyles();

    try
    {
      try
      {
        MessageDialog.WriteLog(Module.Decrypt("", iii));
        // If the text does not parse as a Guid, Guid.Empty is used.
        AppRegistry.Init(Module.Decrypt("", iii), Module.Decrypt("", iii), Guid.TryParse(Module.Decrypt("", iii), out Guid id) ? id : Guid.Empty);
        SessionInit.Init(ProductSettings.ProductName, ProductSettings.Version);

        LocalizationSetup.Init(Assembly.GetAssembly(typeof(ProductSettings)), Module.Decrypt("", iii), Module.Decrypt("", iii));

        bool success;
        // success is false when a mutex with this name already exists. In that case this instance
        // shows a message and stops.
        using (Mutex mutex = new Mutex(true, string.Format(Module.Decrypt("", iii), Module.Decrypt("", iii)), out success))
        {
          // Every path through the body ends in break, so the loop runs once and serves as a block
          // that startup can leave early.
          while (true)
          {
            Cursor.Current = Cursors.AppStarting;

            if (!success)
            {
              Cursor.Current = Cursors.Default;

              MessageBox.Show(Module.Decrypt("", iii), Module.Decrypt("", iii), 
                                                 MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
              break;
            }

            // The notice is skipped on version 6.0, the same test as Platform.IsVista.
            if (ProductSettings.ShowPlatformNotice &&
                !(Environment.OSVersion.Version.Major == 6 && Environment.OSVersion.Version.Minor == 0))
            {
              string os = Module.Decrypt("", iii);
              if (Platform.IsWow64() || Platform.IsWin64())
                os = Module.Decrypt("", iii);

              // Checked after the 64-bit test, so the server text replaces it.
              if (Platform.IsServer())
                os = Module.Decrypt("", iii);

              // The registry flag defaults to true when it is absent. Cancelling the notice ends
              // startup before the splash screen appears.
              if (AppRegistry.GetValue<bool>(Module.Decrypt("", iii), true) &&
                  new UpdateNoticeDialog(string.Format(Module.Decrypt("", iii), Platform.GetOSName(), os)).ShowDialog() == DialogResult.Cancel)
                break;
            }

            StatusForm splashScreen = new StatusForm();

            try
            {
              Application.ThreadException += new ThreadExceptionEventHandler(Application_ThreadException);

              if (ProductSettings.DataFolderPath.Length > 0 && !Directory.Exists(ProductSettings.DataFolderPath))
                Directory.CreateDirectory(ProductSettings.DataFolderPath);

              MessageDialog.WriteLog(Module.Decrypt("", iii));
              // Set before MainWindow is built.
              VistaOnlyAttribute.IsOnVista = Platform.IsVista();
              splashScreen.Start();
              // Lets the splash screen paint before the slower steps run.
              Application.DoEvents();

              // Files over 5,242,880 bytes (5 × 1024 × 1024) are deleted at startup.
              if (File.Exists(ProductSettings.GetTempFolder()) &&
                  new FileInfo(ProductSettings.GetTempFolder()).Length > 5242880L)
                File.Delete(ProductSettings.GetTempFolder());
            }
            catch (Exception ex)
            {
              Cursor.Current = Cursors.Default;

              MessageDialog.ReportException(ex);
            }

            MainWindow mainWindow;
            try
            {
              mainWindow = new MainWindow(splashScreen);
              splashScreen.Stop();

              Cursor.Current = Cursors.Default;
              // Blocks until the main window closes.
              Application.Run(mainWindow);

              MessageDialog.WriteLog(Module.Decrypt("", iii));
            }
            catch (Exception ex)
            {
              Cursor.Current = Cursors.Default;
              splashScreen.Stop();

              MessageDialog.ReportException(ex);
            }

            break;
          }
        }
      }
      catch (Exception ex)
      {
        // If reporting fails, the exception text is shown in a plain message box instead.
        try
        {
          Cursor.Current = Cursors.Default;
          MessageDialog.ReportException(ex);
        }
        catch
        {
          MessageBox.Show(ex.ToString(), Module.Decrypt("", iii), MessageBoxButtons.OK, MessageBoxIcon.Hand);
        }
      }
    }
    finally { Cursor.Current = Cursors.Default; }
  }

  private static void Application_ThreadException(object sender, System.Threading.ThreadExceptionEventArgs e)
  {
    MessageDialog.ReportException(e.Exception);
  }
  #endregion Methods
}
