/*
 * Opens the update package stored in the running EXE, runs the update window and returns its exit
 * code to the caller. Failing to open the package, or any exception escaping the window, shows a
 * message and returns 1.
 */
using System;
using System.Reflection;
using System.Windows.Forms;

namespace Galledex.NativeUpdater
{
  internal static class Program
  {
    [STAThread]
    private static int Main()
    {
      Application.EnableVisualStyles();
      Application.SetCompatibleTextRenderingDefault(false);
      // Lets UI-thread exceptions leave Application.Run, so the outer catch reports them instead
      // of the default Windows Forms dialog.
      Application.SetUnhandledExceptionMode(UnhandledExceptionMode.ThrowException);

      NativePackage package;
      try
      {
        package = NativePackage.Open(Assembly.GetExecutingAssembly().Location);
      }
      catch (Exception ex)
      {
        MessageBox.Show(
          "This update could not be opened. No installation was started.\r\n\r\n" +
          ex.Message +
          "\r\n\r\nPlease ask your support team for a fresh copy of the update EXE.",
          "Galledex update could not open",
          MessageBoxButtons.OK,
          MessageBoxIcon.Error);
        return 1;
      }

      try
      {
        using (var form = new UpdateForm(package))
        {
          Application.Run(form);
          // Read once the window has closed; Main returns it as the process exit code.
          return form.InstallationExitCode;
        }
      }
      catch (Exception ex)
      {
        MessageBox.Show(
          "The updater stopped unexpectedly. Files may already have been changed.\r\n\r\n" +
          ex.Message +
          "\r\n\r\nKeep Galledex closed and contact your support team.",
          "Galledex update interrupted",
          MessageBoxButtons.OK,
          MessageBoxIcon.Error);
        return 1;
      }
    }
  }
}
