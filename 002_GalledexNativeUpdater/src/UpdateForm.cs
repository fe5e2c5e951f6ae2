/*
 * Shows a fixed-size themed dialog with the package's product, version and notes, two destination
 * boxes and an Install button. Clicking Install checks the destinations, disables the inputs and
 * runs NativeInstaller.Install on a worker thread. Progress comes back through a Progress
 * callback, and retry questions are shown through Invoke. When the install returns, the details
 * box is rewritten with a summary for each destination, and InstallationExitCode records the
 * outcome. The installing flag keeps the window from closing while the worker runs.
 */
using System;
using System.Drawing;
using System.Text;
using System.Threading.Tasks;
using System.Windows.Forms;

namespace Galledex.NativeUpdater
{
    public sealed class UpdateForm : Form
    {
        private readonly NativePackage package;
        private readonly TextBox destination1 = new TextBox(), destination2 = new TextBox(), details = new TextBox();
        private readonly Button install = new Button(), close = new Button();
        private readonly ProgressBar progressBar = new ProgressBar();
        private readonly Label status = new Label();
        /// <summary>
        /// True only while the worker task runs; read by OnFormClosing.
        /// </summary>
        private bool installing;

        /// <summary>
        /// 0: installed at every destination. 1: the install started and failed or was cancelled,
        /// so files may have changed. 2: closed before installing anything.
        /// </summary>
        public int InstallationExitCode { get; private set; }

        public UpdateForm(NativePackage package)
        {
            this.package = package;
            var manifest = package.Manifest;
            var theme = NativeThemes.Get(manifest.ThemeId);
            // Stays 2 until InstallClick actually begins an install.
            InstallationExitCode = 2;
            Text = manifest.ProductName + " update";
            ClientSize = new Size(560, 480);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MaximizeBox = false;
            StartPosition = FormStartPosition.CenterScreen;
            BackColor = theme.Paper;
            ForeColor = theme.Ink;
            Add(new Label { Font = new Font(Font.FontFamily, 14f, FontStyle.Bold) }, 20, 16, 520, 30, manifest.ProductName + " " + manifest.PackageName);
            Add(new Label { ForeColor = theme.Muted }, 20, 50, 520, 20, "Version " + manifest.Version + "    Released " + manifest.ReleaseDateIso);
            Add(details, 20, 76, 520, 150, manifest.Notes);
            details.Multiline = details.ReadOnly = true;
            details.TabStop = false;
            details.ScrollBars = ScrollBars.Vertical;
            details.BackColor = theme.Soft;
            details.ForeColor = theme.Ink;
            Add(new Label(), 20, 238, 520, 18, "Destination 1");
            Add(destination1, 20, 258, 520, 22, manifest.DefaultDestination1);
            Add(new Label(), 20, 288, 520, 18, "Destination 2 (optional)");
            Add(destination2, 20, 308, 520, 22, manifest.DefaultDestination2);
            Add(progressBar, 20, 346, 520, 18, "");
            // In a preview package the Install button is disabled below, and this notice explains
            // why.
            Add(status, 20, 370, 520, 44, manifest.PreviewOnly ? "This is a preview. It cannot install files." : "");
            status.ForeColor = theme.Warning;
            // Add returns the control, so Enabled can be set on the same line.
            Add(install, 330, 430, 100, 30, "Install").Enabled = !manifest.PreviewOnly;
            Add(close, 440, 430, 100, 30, "Close");
            foreach (var button in new[] { install, close })
            {
                button.FlatStyle = FlatStyle.Flat;
                button.FlatAppearance.BorderColor = theme.Line;
                button.FlatAppearance.MouseOverBackColor = button == install ? theme.AccentHover : theme.SecondaryHover;
            }
            install.BackColor = theme.Accent;
            install.ForeColor = theme.OnAccent;
            install.Click += InstallClick;
            close.Click += (sender, e) => Close();
            // Pressing Enter clicks Install.
            AcceptButton = install;
        }

        /// <summary>
        /// Places a control at fixed pixel bounds, sets its text, adds it to the form and returns
        /// it with its own type for further setup.
        /// </summary>
        private T Add<T>(T control, int x, int y, int width, int height, string text) where T : Control
        {
            control.SetBounds(x, y, width, height);
            control.Text = text;
            Controls.Add(control);
            return control;
        }

        protected override void OnFormClosing(FormClosingEventArgs e)
        {
            // The window stays open while files are being changed.
            if (installing) e.Cancel = true;
            // The base call still raises the FormClosing event for any other handlers.
            base.OnFormClosing(e);
        }

        private async void InstallClick(object sender, EventArgs e)
        {
            string[] destinations;
            // If the check throws, its message is shown and nothing else changes, so the exit code
            // stays 2 and the form stays usable.
            try { destinations = NativeInstaller.GetDestinations(destination1.Text, destination2.Text); }
            catch (Exception error)
            {
                MessageBox.Show(this, error.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            installing = true;
            // Install is never enabled again, so one form runs at most one install.
            install.Enabled = close.Enabled = destination1.Enabled = destination2.Enabled = false;
            // Set before the worker starts, since files may change from this point on.
            InstallationExitCode = 1;
            // Progress captures the UI thread's context when it is created here, so this callback
            // can update controls directly.
            var progress = new Progress<NativeProgress>(update =>
            {
                progressBar.Value = update.Percent;
                // Example: index 1 of 2 adds the prefix "Destination 1/2: "; an index of 0 shows
                // the message alone.
                status.Text = (update.DestinationIndex > 0 ? "Destination " + update.DestinationIndex + "/" + update.DestinationCount + ": " : "") + update.Message;
            });
            // The installer asks from its worker thread; the question is shown on the UI thread.
            Func<string, bool> retry = prompt => (DialogResult)Invoke(new Func<DialogResult>(() =>
                MessageBox.Show(this, prompt, Text, MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning))) == DialogResult.Retry;
            // The await resumes on the UI thread, so the lines below may update controls.
            var result = await Task.Run(() => NativeInstaller.Install(package, destinations, progress, retry));
            installing = false;
            close.Enabled = true;
            InstallationExitCode = result.Succeeded ? 0 : 1;
            status.Text = result.Succeeded ? "The update was installed." : "The update did not finish.";
            // The installer's error text is appended only on failure.
            var text = new StringBuilder(result.Succeeded ? "The update was installed." : "The update did not finish. " + result.Error).AppendLine();
            foreach (var destination in result.Destinations)
            {
                text.AppendLine().AppendLine(destination.Path + ": " + destination.State + ", " + destination.CopiedFiles + " application files");
                // An empty path or error string means there is nothing to show for that line.
                if (destination.ProjectPlanPdfPath.Length > 0) text.AppendLine("Project Plan: " + destination.ProjectPlanPdfPath);
                if (destination.Error.Length > 0) text.AppendLine(destination.Error);
                foreach (var warning in destination.Warnings) text.AppendLine("Warning: " + warning);
            }
            foreach (var warning in result.Warnings) text.AppendLine("Warning: " + warning);
            if (result.LogPath.Length > 0) text.AppendLine().AppendLine("Log: " + result.LogPath);
            details.Text = text.ToString();
        }
    }
}
