/*
 * Installs a verified release into one or two Windows destination folders while keeping unrelated
 * application files, and refreshes each destination's Project Plans folder. Install first
 * normalizes and separates the destinations, then creates a private temporary workspace with a
 * log, where the package stages its verified files. It preflights every destination before writing
 * anything. Each destination is then updated one file at a time: the file is copied to a temporary
 * file and renamed into place, running applications are checked before each commit, and a
 * caller-supplied prompt can retry when something blocks. DirectoryPins keeps folder handles open
 * across preflight and installation, and NativeIo inspects and deletes items through handles that
 * do not follow links. Failures stop the run without rollback and are returned in
 * NativeInstallResult together with warnings and the log path.
 */
using System;
using System.Diagnostics;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Security.AccessControl;
using System.Security.Principal;
using System.Text;
using System.Text.RegularExpressions;
using System.IO.Compression;
using System.Windows.Forms;
using Microsoft.Win32.SafeHandles;

namespace Galledex.NativeUpdater
{
    /// <summary>
    /// Stateless: there are no static fields, so separate Install calls share nothing but the file
    /// system.
    /// </summary>
    public static class NativeInstaller
    {
        /// <summary>
        /// Process snapshot for FindRunningApplications; the handle is wrapped in a SafeFileHandle
        /// so disposing it closes the snapshot.
        /// </summary>
        [DllImport("kernel32.dll", SetLastError = true)]
        private static extern Microsoft.Win32.SafeHandles.SafeFileHandle CreateToolhelp32Snapshot(uint flags, uint processId);
        /// <summary>
        /// The wide-character entry points are bound explicitly so ExeFile is marshalled as UTF-16,
        /// matching CharSet.Unicode on ProcessEntry.
        /// </summary>
        [DllImport("kernel32.dll", EntryPoint = "Process32FirstW", SetLastError = true, CharSet = CharSet.Unicode)]
        private static extern bool Process32First(Microsoft.Win32.SafeHandles.SafeFileHandle snapshot, ref ProcessEntry entry);
        [DllImport("kernel32.dll", EntryPoint = "Process32NextW", SetLastError = true, CharSet = CharSet.Unicode)]
        private static extern bool Process32Next(Microsoft.Win32.SafeHandles.SafeFileHandle snapshot, ref ProcessEntry entry);
        /// <summary>
        /// Managed mirror of the native process entry record. Field order and the 260-character
        /// name buffer decide its marshalled size, which must be stored in Size before enumeration
        /// starts.
        /// </summary>
        [StructLayout(LayoutKind.Sequential, CharSet = CharSet.Unicode)]
        private struct ProcessEntry
        {
            public uint Size, Usage, ProcessId;
            public UIntPtr DefaultHeapId;
            public uint ModuleId, Threads, ParentProcessId;
            public int Priority; public uint Flags;
            [MarshalAs(UnmanagedType.ByValTStr, SizeConst = 260)] public string ExeFile;
        }

        /// <summary>
        /// Handle-based Win32 file layer. OpenFile passes the reparse-point flag so a link is
        /// opened itself rather than its target, and backup semantics so folders can be opened as
        /// well as files.
        /// </summary>
        internal static class NativeIo
        {
            /// <summary>
            /// Attribute bits, access rights, share modes and information-class numbers are passed
            /// straight to kernel32, so they must match its values.
            /// </summary>
            internal const uint ReadOnly = 0x00000001;
            internal const uint Directory = 0x00000010;
            internal const uint Reparse = 0x00000400;
            internal const uint WriteAttributes = 0x00000100;
            internal const uint ReadAttributes = 0x00000080;
            internal const uint DeleteAccess = 0x00010000;
            internal const uint ShareAll = 0x00000007;
            internal const uint ShareReadWrite = 0x00000003;
            internal const uint OpenExisting = 3, ReparsePoint = 0x00200000, BackupSemantics = 0x02000000;
            internal const int AttributeTagClass = 9, BasicInfoClass = 0, DispositionInfoClass = 4;

            /// <summary>
            /// Filled from a handle; its two 32-bit fields make up the 8-byte buffer length passed
            /// below.
            /// </summary>
            [StructLayout(LayoutKind.Sequential)]
            internal struct AttributeTag { public uint Attributes, Tag; }
            /// <summary>
            /// Only Attributes is set by this code; the four time fields stay at zero.
            /// </summary>
            [StructLayout(LayoutKind.Sequential)]
            internal struct BasicInfo
            {
                public long Creation, Access, Write, Change;
                public uint Attributes;
            }
            /// <summary>
            /// A single byte, hence the length of 1 passed with it; a non-zero value marks the open
            /// file for deletion.
            /// </summary>
            [StructLayout(LayoutKind.Sequential)]
            internal struct DispositionInfo { public byte Delete; }

            /// <summary>
            /// Used by Normalize to get long names. It returns the needed size when the buffer is
            /// too small, and 0 on failure.
            /// </summary>
            [DllImport("kernel32.dll", CharSet = CharSet.Unicode, SetLastError = true)]
            internal static extern uint GetLongPathName(
                string shortPath, System.Text.StringBuilder longPath, uint capacity);
            [DllImport("kernel32.dll", CharSet = CharSet.Unicode, SetLastError = true)]
            private static extern uint GetFileAttributes(string path);
            [DllImport("kernel32.dll", SetLastError = true, CharSet = CharSet.Unicode)]
            private static extern SafeFileHandle CreateFile(string name, uint access, uint share,
                IntPtr security, uint disposition, uint flags, IntPtr template);
            [DllImport("kernel32.dll", CharSet = CharSet.Unicode, SetLastError = true)]
            private static extern bool GetFileInformationByHandleEx(
                SafeFileHandle file, int kind, out AttributeTag data, uint length);
            [DllImport("kernel32.dll", EntryPoint = "SetFileInformationByHandle", CharSet = CharSet.Unicode, SetLastError = true)]
            private static extern bool SetBasicInfo(SafeFileHandle file, int kind,
                ref BasicInfo data, uint length);
            [DllImport("kernel32.dll", EntryPoint = "SetFileInformationByHandle", CharSet = CharSet.Unicode, SetLastError = true)]
            private static extern bool SetDisposition(SafeFileHandle file, int kind,
                ref DispositionInfo data, uint length);

            /// <summary>
            /// Returns true with the attributes when the path exists. The all-ones value signals
            /// failure; only errors 2 and 3 are taken as a missing item and return false. Any other
            /// failure, such as access denied, throws, so an unreadable item is never mistaken for
            /// an absent one.
            /// </summary>
            internal static bool TryAttributes(string path, out uint attributes)
            {
                attributes = GetFileAttributes(path);
                if (attributes != 0xFFFFFFFF) return true;
                int error = Marshal.GetLastWin32Error();
                if (error == 2 || error == 3) return false;
                throw new IOException("Cannot inspect " + path + ": " + new Win32Exception(error).Message);
            }
            /// <summary>
            /// Reads the last Win32 error, so it must run straight after the failing call. Callers
            /// build it before disposing a handle because Dispose can overwrite that error.
            /// </summary>
            internal static IOException Failure(string message, string path)
            {
                return new IOException(message + ": " + path + ". " +
                    new Win32Exception(Marshal.GetLastWin32Error()).Message);
            }
            /// <summary>
            /// Opens existing items only. Failure shows as an invalid handle rather than an
            /// exception, so every caller checks IsInvalid.
            /// </summary>
            internal static SafeFileHandle OpenFile(string path, uint access, uint share)
            {
                return CreateFile(path, access, share, IntPtr.Zero, OpenExisting,
                    ReparsePoint | BackupSemantics, IntPtr.Zero);
            }
            /// <summary>
            /// Returns an open handle that proves the path is a real folder, checked on the handle
            /// itself rather than by path. Read and write are shared but delete is not, so the
            /// folder cannot be deleted or renamed while the handle is held. The caller owns the
            /// handle, and every failure path disposes it before throwing.
            /// </summary>
            internal static SafeFileHandle PinDirectory(string path)
            {
                SafeFileHandle handle = OpenFile(path, ReadAttributes, ShareReadWrite);
                if (handle.IsInvalid) { var error = Failure("Cannot safely open destination folder", path); handle.Dispose(); throw error; }
                AttributeTag data;
                if (!GetFileInformationByHandleEx(handle, AttributeTagClass, out data, 8))
                { var error = Failure("Cannot inspect destination folder", path); handle.Dispose(); throw error; }
                // Directory must be set and Reparse clear: a junction has both bits and a plain
                // file has neither, so both are rejected.
                if ((data.Attributes & (Directory | Reparse)) != Directory)
                { handle.Dispose(); throw new IOException("Destination folders must be ordinary folders, without links or junctions: " + path); }
                return handle;
            }
            /// <summary>
            /// Checks and deletes through one handle, so both steps act on the same object even if
            /// the path is swapped meanwhile. Links and folders are refused. A read-only file has
            /// that bit cleared first and restored if deletion still fails. The file is removed
            /// when the handle closes at the end of the using block.
            /// </summary>
            internal static void DeleteOrdinaryFile(string path)
            {
                using (var handle = OpenFile(path, DeleteAccess | ReadAttributes | WriteAttributes, ShareReadWrite))
                {
                    if (handle.IsInvalid) throw Failure("Cannot remove older file", path);
                    AttributeTag data;
                    if (!GetFileInformationByHandleEx(handle, AttributeTagClass, out data, 8))
                        throw Failure("Cannot inspect older file", path);
                    if ((data.Attributes & (Directory | Reparse)) != 0)
                        throw new IOException("A link or directory was kept: " + path);
                    bool wasReadOnly = (data.Attributes & ReadOnly) != 0;
                    if (wasReadOnly)
                    {
                        var basic = new BasicInfo { Attributes = data.Attributes & ~ReadOnly };
                        // If clearing read-only leaves no bits, the ReadAttributes constant's
                        // value is stored instead, so zero is never sent as the attribute set.
                        // Example: attributes 0x1 become 0 and are then replaced.
                        if (basic.Attributes == 0) basic.Attributes = ReadAttributes;
                        if (!SetBasicInfo(handle, BasicInfoClass, ref basic,
                            (uint)Marshal.SizeOf(typeof(BasicInfo))))
                            throw Failure("Cannot update older file attributes", path);
                    }
                    var disposition = new DispositionInfo { Delete = 1 };
                    if (!SetDisposition(handle, DispositionInfoClass, ref disposition, 1))
                    {
                        var error = Failure("Cannot remove older file", path);
                        if (wasReadOnly)
                        {
                            // Restores the exact attribute set read earlier; if that also fails,
                            // both problems are reported in one exception.
                            var basic = new BasicInfo { Attributes = data.Attributes };
                            if (!SetBasicInfo(handle, BasicInfoClass, ref basic,
                                (uint)Marshal.SizeOf(typeof(BasicInfo))))
                                throw new IOException(error.Message + " The original read-only attribute could not be restored.");
                        }
                        throw error;
                    }
                }
            }
        }

        /// <summary>
        /// Destination 1 is required and destination 2 is optional, and both pass through
        /// Normalize. Overlap is checked first on the normalized text, then on physical folders.
        /// Example: C:\App with C:\App\Sub is rejected, while C:\App with C:\App2 passes because
        /// Inside needs a backslash after the shorter path.
        /// </summary>
        public static string[] GetDestinations(string first, string second)
        {
            var one = Normalize(first, true);
            var two = Normalize(second, false);
            // A single destination cannot overlap anything, so it is returned without the physical
            // check.
            if (two.Length == 0) return new[] { one };
            if (Inside(one, two) || Inside(two, one))
                throw new InvalidOperationException("Choose separate destination folders. They cannot be the same folder or inside one another.");
            ValidatePhysicalDestinations(new[] { one, two });
            return new[] { one, two };
        }

        /// <summary>
        /// With no retry callback, anything that blocks the update makes it fail at once.
        /// </summary>
        public static NativeInstallResult Install(NativePackage package, string[] destinations,
            IProgress<NativeProgress> progress)
        {
            return Install(package, destinations, progress, null);
        }

        /// <summary>
        /// Uses the live process snapshot. retryBlockedUpdate receives the prompt text and returns
        /// true to retry or false to cancel.
        /// </summary>
        public static NativeInstallResult Install(NativePackage package, string[] destinations,
            IProgress<NativeProgress> progress, Func<string, bool> retryBlockedUpdate)
        {
            return Install(package, destinations, progress, retryBlockedUpdate, FindRunningApplications);
        }

        /// <summary>
        /// Exceptions from the install steps are caught: they are stored in result.Error and the
        /// result is returned. runningApplications must return the names still running, an empty
        /// array when none are, or null when the check is unreliable.
        /// </summary>
        internal static NativeInstallResult Install(NativePackage package, string[] destinations,
            IProgress<NativeProgress> progress, Func<string, bool> retryBlockedUpdate,
            Func<string[], string[]> runningApplications)
        {
            var result = new NativeInstallResult();
            string root = null, stage = null;
            StreamWriter sink = null;
            // Writes nothing until sink exists, so failures before the log opens appear only in
            // result.Error.
            Action<string> write = text =>
                {
                    if (sink != null)
                        sink.WriteLine(DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") + " " + text);
                };
            // Per-byte Verifying and Copying updates go only to the caller's progress, which keeps
            // the log to one line per step. Destination updates are prefixed with their index,
            // count and path.
            Action<NativeProgress> report = update =>
                {
                    if (update.Stage != NativeStage.Verifying && update.Stage != NativeStage.Copying)
                        write(update.DestinationPath.Length == 0 ? update.Message :
                            "Destination " + update.DestinationIndex + "/" + update.DestinationCount +
                            " (" + update.DestinationPath + "): " + update.Message);
                    if (progress != null) progress.Report(update);
                };
            try
            {
                // These checks run before the workspace exists, so nothing is created when the
                // input is rejected.
                if (package == null) throw new ArgumentNullException("package");
                if (package.Manifest.PreviewOnly) throw new InvalidOperationException("This is a preview. It cannot install files.");
                if (destinations == null || destinations.Length < 1 || destinations.Length > 2)
                    throw new InvalidOperationException("Choose one or two destination folders.");
                // Normalizes again even if the caller already used GetDestinations; these roots
                // are the paths used from here on.
                var roots = GetDestinations(destinations[0], destinations.Length == 2 ? destinations[1] : "");
                foreach (var folder in roots) result.Destinations.Add(new NativeDestinationResult { Path = folder });
                // The log lives in this workspace and survives the run, because only the verified
                // staging folder is removed in finally.
                root = CreatePrivateWorkspace();
                result.LogPath = Path.Combine(root, "Installation.log");
                sink = new StreamWriter(result.LogPath, false, new UTF8Encoding(false)) { AutoFlush = true };
                write("Starting Galledex update. Existing application files outside this release are preserved.");
                stage = Path.Combine(root, "verified");
                Directory.CreateDirectory(stage);
                report(new NativeProgress { Stage = NativeStage.Preparing,
                    Message = "Checking the update package before changing any destination files.",
                    DestinationCount = roots.Length });
                // Staging completes before any destination is touched. The callback sets
                // DestinationCount on each staging update before reporting it.
                var manifest = package.Stage(stage, update => { update.DestinationCount = roots.Length; report(update); });
                // Built from the staged manifest, so executables new in this release are also
                // watched.
                var applicationNames = ClientExecutableNames(manifest);
                foreach (var file in manifest.Files) write("Verified update file: " + file.RelativePath);
                write("Verified update file: Project Plan.pdf");

                // These pins stay open through preflight and every destination, so folders that
                // passed preflight cannot be removed or renamed before files are written into
                // them.
                using (var preflightPins = new DirectoryPins())
                {
                    // Repeats until preflight passes or RetryBlockedUpdate throws. Running
                    // applications are checked before and after the slower preflight, since one
                    // may start meanwhile. mayHaveChangedFiles is false here because preflight
                    // writes nothing.
                    while (true)
                    {
                        try
                        {
                            EnsureApplicationsClosed(applicationNames, runningApplications);
                            foreach (var folder in roots) Preflight(folder, manifest, preflightPins, write);
                            // Repeated once the pins exist, so the physical overlap check sees the
                            // folders that are now held open.
                            ValidatePhysicalDestinations(roots);
                            EnsureApplicationsClosed(applicationNames, runningApplications);
                            break;
                        }
                        catch (Exception error) { RetryBlockedUpdate(error, retryBlockedUpdate, false, write); }
                    }

                    // Destinations are processed in order, and the first failure stops the run;
                    // earlier destinations keep their new files.
                    for (var destinationIndex = 0; destinationIndex < roots.Length; destinationIndex++)
                    {
                        var destination = result.Destinations[destinationIndex];
                        try
                        {
                            InstallDestination(stage, manifest, destination, preflightPins,
                                destinationIndex + 1, roots.Length, report, write,
                                applicationNames, runningApplications, retryBlockedUpdate);
                            destination.State = NativeDestinationState.Completed;
                        }
                        catch (Exception error)
                        {
                            destination.State = NativeDestinationState.Failed;
                            destination.Error = error.Message;
                            // When any files were already replaced at this destination, the
                            // message adds their count.
                            throw new IOException("Update stopped at " + destination.Path + ". " + error.Message +
                                (destination.CopiedFiles > 0 ? " " + destination.CopiedFiles +
                                " application files were already updated. No rollback was performed." : ""), error);
                        }
                    }
                }
                // Set only after every destination has completed.
                result.Succeeded = true;
                report(new NativeProgress { Stage = NativeStage.Finished, Percent = 100,
                    DestinationCount = roots.Length,
                    Message = "Application files and the latest Project Plan were saved to every selected destination." });
            }
            catch (Exception error)
            {
                result.Error = error.Message;
                write("FAILED: " + error);
            }
            finally
            {
                // Cleanup runs whatever happened. The workspace root is pinned while staging is
                // emptied, and the non-recursive Delete fails if anything was kept, which becomes
                // a warning rather than an error.
                if (stage != null)
                    try
                    {
                        using (var temporaryPins = new DirectoryPins())
                        {
                            temporaryPins.Ensure(Path.GetDirectoryName(stage), false);
                            CleanDirectory(stage, null, 0, message =>
                            {
                                result.Warnings.Add(message);
                                write(message);
                            });
                            Directory.Delete(stage, false);
                        }
                    }
                    catch (Exception error)
                    {
                        var message = "Temporary verified files could not all be removed: " + stage + ". " + error.Message;
                        result.Warnings.Add(message);
                        write(message);
                    }
                // Closed last so cleanup warnings still reach the log.
                if (sink != null) sink.Dispose();
            }
            return result;
        }

        /// <summary>
        /// Merges the fixed names with the file name of every .exe in the manifest, drops
        /// duplicates ignoring case, and sorts. Example: a payload file Tools/Report.exe adds
        /// Report.exe, while a payload Galledex.exe adds nothing new.
        /// </summary>
        internal static string[] ClientExecutableNames(NativeManifest manifest)
        {
            var known = new[]
            {
                "Galledex.exe",
                "GalledexTills.exe",
                "GalledexModify.exe",
                "OfflineGalledexModify.exe",
                "GalledexUpdater.exe"
            };

            // Also cover executables introduced by a later payload.
            var withPayloadNames = new List<string>(known);
            foreach (var file in manifest.Files)
            {
                // Slashes become backslashes first, so GetFileName also splits paths written with
                // forward slashes.
                var normalized = file.RelativePath.Replace('/', '\\');
                var fileName = Path.GetFileName(normalized);
                if (string.Equals(Path.GetExtension(file.RelativePath), ".exe", StringComparison.OrdinalIgnoreCase))
                    withPayloadNames.Add(fileName);
            }

            return withPayloadNames
                .Distinct(StringComparer.OrdinalIgnoreCase)
                .OrderBy(name => name, StringComparer.OrdinalIgnoreCase)
                .ToArray();
        }

        /// <summary>
        /// Throws instead of returning a flag, so callers send both cases into the same retry loop.
        /// A null answer counts as a failure, not as nothing running.
        /// </summary>
        private static void EnsureApplicationsClosed(string[] names, Func<string[], string[]> runningApplications)
        {
            var running = runningApplications(names);
            if (running == null)
                throw new IOException("Windows did not return a reliable running-application check.");
            if (running.Length > 0)
                throw new IOException("These Galledex applications are still running: " + string.Join(", ", running) + ".");
        }

        /// <summary>
        /// Either throws, which ends the caller's retry loop, or returns so the loop tries again.
        /// Without a callback the update fails at once, and a false answer becomes an
        /// OperationCanceledException. mayHaveChangedFiles only changes the wording about earlier
        /// changes.
        /// </summary>
        private static void RetryBlockedUpdate(Exception error, Func<string, bool> retry, bool mayHaveChangedFiles, Action<string> write)
        {
            write("Update blocked: " + error.Message);
            if (retry == null) throw new IOException("Save your work and close Galledex before updating. " + error.Message, error);
            var prompt = "Save your work and close Galledex, including Till and Modify windows, on this computer. Close any other program using the update files."
                + "\r\n\r\n" + error.Message
                + "\r\n\r\n" + (mayHaveChangedFiles
                    ? "Some files may already have been updated. No rollback is performed.\r\n\r\n"
                    : "No destination files have been changed.\r\n\r\n")
                + "Choose Retry after closing the applications, or Cancel to stop the update.";
            if (!retry(prompt)) throw new OperationCanceledException((mayHaveChangedFiles
                ? "Update cancelled. Some files may already have been updated. No rollback was performed. "
                : "Update cancelled. No destination files were changed. ") + error.Message, error);
            write("Retry requested; checking running applications and file access again.");
        }

        /// <summary>
        /// Walks one snapshot of all processes and returns each matching executable name once,
        /// sorted. Matching uses the file name only and ignores case, so any process with a listed
        /// name counts, wherever it runs from.
        /// </summary>
        internal static string[] FindRunningApplications(string[] executableNames)
        {
            var wanted = new HashSet<string>(executableNames, StringComparer.OrdinalIgnoreCase);
            var found = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
            uint current;
            using (var process = Process.GetCurrentProcess()) current = (uint)process.Id;
            using (var snapshot = CreateToolhelp32Snapshot(2, 0))
            {
                if (snapshot.IsInvalid) throw new IOException("Windows could not check running applications.",
                    new Win32Exception(Marshal.GetLastWin32Error()));
                // Size must be set before the first call, or the native enumeration rejects the
                // structure.
                var entry = new ProcessEntry { Size = (uint)Marshal.SizeOf(typeof(ProcessEntry)) };
                var more = Process32First(snapshot, ref entry);
                while (more)
                {
                    // The current process is skipped. This lets the updater run even if it shares
                    // a name with one of the listed executables, such as GalledexUpdater.exe.
                    if (entry.ProcessId != current && wanted.Contains(entry.ExeFile)) found.Add(entry.ExeFile);
                    more = Process32Next(snapshot, ref entry);
                }
                // The loop ends whenever Process32Next returns false. Only a last error of 18
                // counts as a complete walk; anything else throws, so a partial list is never
                // returned.
                var error = Marshal.GetLastWin32Error();
                if (error != 18) throw new IOException("Windows could not finish checking running applications.",
                    new Win32Exception(error));
            }
            return found.OrderBy(name => name, StringComparer.OrdinalIgnoreCase).ToArray();
        }

        /// <summary>
        /// Checks one destination without creating or changing anything. Existing folders are
        /// pinned and must be real folders, and the pin walk stops silently at missing ones. Target
        /// paths, temporary names and the longest Project Plan name are length-checked. Existing
        /// targets must be ordinary, writable and openable for deletion. Drive-letter destinations
        /// also need free space for the checked total.
        /// </summary>
        private static void Preflight(string root, NativeManifest manifest, DirectoryPins pins, Action<string> write)
        {
            pins.Ensure(root, false);
            var plansDirectory = Path.Combine(root, "Project Plans");
            ValidateRuntimeNames(root, manifest);
            // Uses the suffix (999), the longest name SavePlan can try, so every fallback name is
            // known to fit.
            CheckLength(Path.Combine(plansDirectory, manifest.Version + " (999).pdf"));
            pins.Ensure(plansDirectory, false);
            foreach (var directory in manifest.Directories)
            {
                var target = NativePackage.Under(root, directory);
                CheckLength(target);
                pins.Ensure(target, false);
            }
            foreach (var file in manifest.Files)
            {
                var target = NativePackage.Under(root, file.RelativePath);
                CheckLength(target);
                // The 32 zeros match the length of the Guid text that CommitFile puts in its
                // temporary name, so this checks the real temporary path length.
                CheckLength(Path.Combine(Path.GetDirectoryName(target), ".t365-" + new string('0', 32) + ".tmp"));
                pins.Ensure(Path.GetDirectoryName(target), false);
                uint attributes;
                if (NativeIo.TryAttributes(target, out attributes))
                {
                    if ((attributes & (NativeIo.Directory | NativeIo.Reparse)) != 0)
                        throw new IOException("An application file is a link or directory: " + target);
                    if ((attributes & NativeIo.ReadOnly) != 0)
                        throw new IOException("An application file is read-only: " + target);
                    // Opening with delete access fails while another process holds the file
                    // without delete sharing, so an in-use file is reported before anything is
                    // written. The handle closes at once.
                    using (var handle = NativeIo.OpenFile(target, NativeIo.ReadAttributes | NativeIo.DeleteAccess, NativeIo.ShareAll))
                    {
                        if (handle.IsInvalid) throw NativeIo.Failure("Close Galledex and other programs using this file", target);
                    }
                }
            }
            // Only roots of the form X:\ are measured; UNC shares and drives that are not ready
            // skip the space check.
            var driveRoot = Path.GetPathRoot(root);
            if (driveRoot.Length == 3 && driveRoot[1] == ':')
            {
                var required = NativePackage.CheckedTotal(manifest);
                var drive = new DriveInfo(driveRoot);
                if (drive.IsReady && drive.AvailableFreeSpace < required)
                    throw new IOException("There is not enough free space for the update at " +
                        root + ". Required working space: " + required + " bytes.");
            }
            write("Destination preflight passed: " + root);
        }

        /// <summary>
        /// Compares the folders as resolved by NativePaths.ResolveDirectory, so overlap the text
        /// comparison in GetDestinations cannot see is caught too.
        /// </summary>
        private static void ValidatePhysicalDestinations(string[] destinations)
        {
            if (destinations.Length < 2) return;
            var first = NativePaths.ResolveDirectory(destinations[0]);
            var second = NativePaths.ResolveDirectory(destinations[1]);
            if (Inside(first, second) || Inside(second, first))
                throw new InvalidOperationException("These destinations refer to overlapping physical folders. Choose two separate folders, or leave destination 2 empty.");
        }

        /// <summary>
        /// Writes one destination. Folders are created and pinned, application files are committed
        /// one at a time, then the release's Project Plan is saved and the rest of Project Plans is
        /// cleaned. index is 1-based; above 1, an earlier destination is already updated, which
        /// changes the retry wording.
        /// </summary>
        private static void InstallDestination(string stage, NativeManifest manifest,
            NativeDestinationResult destination, DirectoryPins pins,
            int index, int count, Action<NativeProgress> report, Action<string> write,
            string[] applicationNames, Func<string[], string[]> runningApplications, Func<string, bool> retryBlockedUpdate)
        {
            var root = destination.Path;
            while (true)
            {
                // Checked once more before any folder is created at this destination.
                try { EnsureApplicationsClosed(applicationNames, runningApplications); break; }
                catch (Exception error) { RetryBlockedUpdate(error, retryBlockedUpdate, index > 1, write); }
            }
            pins.Ensure(root, true);
            var plansDirectory = Path.Combine(root, "Project Plans");
            pins.Ensure(plansDirectory, true);
            destination.ProjectPlansDirectory = plansDirectory;
            // Runs before and after the folders are created. Normalize resolves existing folders
            // to their long names, so the second pass checks the names Windows actually created.
            ValidateRuntimeNames(root, manifest);
            foreach (var directory in manifest.Directories) pins.Ensure(NativePackage.Under(root, directory), true);
            ValidateRuntimeNames(root, manifest);
            var total = manifest.Files.Sum(file => file.Length);
            long copiedTotal = 0;
            // Tracks the resolved target of every file written here, so a second file reaching the
            // same name is refused before it can overwrite the first.
            var targetNames = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
            foreach (var file in manifest.Files)
            {
                var source = NativePackage.Under(stage, "payload/" + file.RelativePath);
                var target = NativePackage.Under(root, file.RelativePath);
                pins.Ensure(Path.GetDirectoryName(target), true);
                if (!targetNames.Add(Normalize(target, true)))
                    throw new IOException("An update filename aliases another file from this release: " + file.RelativePath);
                // start is the byte total of earlier files, so progress is start plus this file's
                // bytes. Example: after files of 100 and 50 bytes, 20 bytes into the third reports
                // 170 of total.
                var start = copiedTotal;
                while (true)
                {
                    try
                    {
                        EnsureApplicationsClosed(applicationNames, runningApplications);
                        // The final check runs inside CommitFile after the copy and just before
                        // the rename, narrowing the time in which an application could start. A
                        // retry copies the file again from the beginning.
                        CommitFile(source, target, true, bytes => report(new NativeProgress
                        {
                            Stage = NativeStage.Copying, DestinationIndex = index,
                            DestinationCount = count, DestinationPath = root,
                            RelativePath = file.RelativePath,
                            Message = "Copying " + file.RelativePath,
                            CompletedBytes = start + bytes, TotalBytes = total,
                            Percent = NativePackage.Percent(start + bytes, total)
                        }), () => EnsureApplicationsClosed(applicationNames, runningApplications));
                        break;
                    }
                    catch (Exception error) { RetryBlockedUpdate(error, retryBlockedUpdate, true, write); }
                }
                // Advances by the manifest length, keeping start aligned with total.
                copiedTotal += file.Length;
                destination.CopiedFiles++;
                targetNames.Add(Normalize(target, true));
                write("Saved application file: " + target);
            }
            report(new NativeProgress { Stage = NativeStage.SavingProjectPlan, DestinationIndex = index,
                DestinationCount = count, DestinationPath = root,
                Message = "Saving the latest Project Plan PDF." });
            // Saved only after every application file, so a failed file leaves the older Project
            // Plans untouched.
            destination.ProjectPlanPdfPath = SavePlan(Path.Combine(stage, "plan.pdf"),
                plansDirectory, manifest.Version, write);
            report(new NativeProgress { Stage = NativeStage.CleaningProjectPlans,
                DestinationIndex = index, DestinationCount = count, DestinationPath = root,
                Message = "Keeping the latest PDF and removing older Project Plans items." });
            // Everything in Project Plans except the new PDF is removed, subfolders included.
            // Items that cannot be removed become warnings, not failures.
            CleanDirectory(plansDirectory, destination.ProjectPlanPdfPath, 0, message =>
            {
                destination.Warnings.Add(message);
                write("WARNING: " + message);
            });
            write("Destination completed: " + root);
        }

        /// <summary>
        /// Tries V.pdf first, replacing any existing copy. On an IO or access failure it tries V
        /// (2).pdf through V (999).pdf without replacing. A numbered name that already exists is
        /// skipped; any other failure is rethrown. Example: with V.pdf locked and V (2).pdf
        /// present, the plan is saved as V (3).pdf.
        /// </summary>
        private static string SavePlan(string source, string folder, string version, Action<string> write)
        {
            var target = Path.Combine(folder, version + ".pdf");
            try
            {
                CommitFile(source, target, true, null);
                write("Saved latest PDF: " + target);
                return target;
            }
            catch (IOException) { }
            catch (UnauthorizedAccessException) { }
            for (var index = 2; index <= 999; index++)
            {
                target = Path.Combine(folder, version + " (" + index + ").pdf");
                try
                {
                    CommitFile(source, target, false, null);
                    write("Saved latest PDF: " + target);
                    return target;
                }
                catch (IOException)
                {
                    uint ignored;
                    // An existing target means the name was taken, so the next number is tried. If
                    // the target is absent, the failure had another cause and is rethrown.
                    if (!NativeIo.TryAttributes(target, out ignored)) throw;
                }
            }
            throw new IOException("The latest Project Plan could not be saved. Older Project Plans were kept.");
        }

        /// <summary>
        /// Maps every manifest folder and file under root and normalizes it as Windows resolves it.
        /// A path equal to or inside Project Plans is refused because that folder is emptied after
        /// each install. Two entries that resolve to one name, for example differing only in case,
        /// are also refused.
        /// </summary>
        private static void ValidateRuntimeNames(string root, NativeManifest manifest)
        {
            var plansDirectory = Normalize(Path.Combine(root, "Project Plans"), true);
            var targetNames = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
            foreach (var path in manifest.Directories.Concat(manifest.Files.Select(file => file.RelativePath)))
            {
                var target = Normalize(NativePackage.Under(root, path), true);
                if (Inside(target, plansDirectory))
                    throw new IOException("An update path resolves inside the reserved Project Plans folder: " + path);
                if (!targetNames.Add(target))
                    throw new IOException("Two update paths resolve to the same Windows name: " + path);
            }
        }

        /// <summary>
        /// Copies source into a temporary file beside target and then moves it into place, so
        /// target is never left half written. target must not be a link or folder, and beforeCommit
        /// may throw to stop just before the rename. With replace false, an existing target makes
        /// File.Move throw, which SavePlan relies on. Any failure deletes the temporary file.
        /// </summary>
        private static void CommitFile(string source, string target, bool replace, Action<long> copied,
            Action beforeCommit = null)
        {
            // Same folder as target, so the final move is a rename within one volume. CreateNew
            // fails rather than reuse an existing file.
            var partial = Path.Combine(Path.GetDirectoryName(target), ".t365-" + Guid.NewGuid().ToString("N") + ".tmp");
            bool committed = false;
            try
            {
                using (var input = new FileStream(source, FileMode.Open, FileAccess.Read, FileShare.Read))
                using (var output = new FileStream(partial, FileMode.CreateNew, FileAccess.Write, FileShare.None))
                {
                    // 128 KiB chunks; copied receives the running byte count after each chunk.
                    var buffer = new byte[131072];
                    int read; long saved = 0;
                    while ((read = input.Read(buffer, 0, buffer.Length)) > 0)
                    {
                        output.Write(buffer, 0, read); saved += read;
                        if (copied != null) copied(saved);
                    }
                    // Flush(true) writes the data through to disk before the rename makes the file
                    // visible.
                    output.Flush(true);
                }
                uint targetAttributes;
                var targetExists = NativeIo.TryAttributes(target, out targetAttributes);
                if (targetExists && (targetAttributes & (NativeIo.Directory | NativeIo.Reparse)) != 0)
                    throw new IOException("The destination file is a link or directory: " + target);
                if (beforeCommit != null) beforeCommit();
                if (targetExists && replace)
                    File.Replace(partial, target, null);
                else File.Move(partial, target);
                committed = true;
            }
            finally { if (!committed && File.Exists(partial)) File.Delete(partial); }
        }

        /// <summary>
        /// Empties directory, except keep, without following links. The folder is pinned while it
        /// is enumerated, and subfolders are emptied recursively and then removed if empty.
        /// Problems are passed to warn instead of thrown. depth stops recursion at 64 levels.
        /// </summary>
        private static void CleanDirectory(string directory, string keep, int depth, Action<string> warn)
        {
            if (depth >= 64) { warn("Cleanup stopped at a deeply nested folder: " + directory); return; }
            SafeFileHandle pin = null;
            try
            {
                pin = NativeIo.PinDirectory(directory);
                foreach (var entry in Directory.EnumerateFileSystemEntries(directory))
                {
                    // keep is compared as a whole path, so it must be built the same way as the
                    // enumerated entries, as SavePlan's result is.
                    if (string.Equals(entry, keep, StringComparison.OrdinalIgnoreCase)) continue;
                    try
                    {
                        uint attributes;
                        // An entry that vanished meanwhile is skipped.
                        if (!NativeIo.TryAttributes(entry, out attributes)) continue;
                        if ((attributes & NativeIo.Reparse) != 0) { warn("A link was kept without following it: " + entry); continue; }
                        // Directory.Delete is non-recursive, so a folder that still holds a kept
                        // link or a failed item stays and is reported.
                        if ((attributes & NativeIo.Directory) != 0) { CleanDirectory(entry, keep, depth + 1, warn); Directory.Delete(entry, false); }
                        else NativeIo.DeleteOrdinaryFile(entry);
                    }
                    catch (Exception error) { warn("An older item could not be removed: " + entry + ". " + error.Message); }
                }
            }
            catch (Exception error) { warn("Cleanup could not inspect " + directory + ". " + error.Message); }
            finally { if (pin != null) pin.Dispose(); }
        }

        /// <summary>
        /// Creates a fresh folder in the system temp directory. Its access list does not inherit
        /// and grants full control only to the current user, LocalSystem and Administrators,
        /// inherited by everything inside. Temp and the new folder are pinned only during creation,
        /// and just the path is returned.
        /// </summary>
        private static string CreatePrivateWorkspace()
        {
            var systemTemp = Path.GetFullPath(Path.GetTempPath());
            var root = Path.Combine(systemTemp, "Galledex-update-" + Guid.NewGuid().ToString("N"));
            using (var temporaryPins = new DirectoryPins())
            {
                temporaryPins.Ensure(systemTemp, false);
                // An existing item with this name is refused, so a folder with unknown access
                // rules is never reused.
                if (Directory.Exists(root) || File.Exists(root)) throw new IOException("The temporary update folder already exists.");
                var security = new DirectorySecurity();
                // true removes inheritance and false discards the inherited rules instead of
                // copying them, leaving only the three rules added below.
                security.SetAccessRuleProtection(true, false);
                var user = WindowsIdentity.GetCurrent().User;
                foreach (var sid in new[] { user,
                    new SecurityIdentifier(WellKnownSidType.LocalSystemSid, null),
                    new SecurityIdentifier(WellKnownSidType.BuiltinAdministratorsSid, null) })
                    security.AddAccessRule(new FileSystemAccessRule(sid, FileSystemRights.FullControl,
                        InheritanceFlags.ContainerInherit | InheritanceFlags.ObjectInherit,
                        PropagationFlags.None, AccessControlType.Allow));
                Directory.CreateDirectory(root, security);
                temporaryPins.Ensure(root, false);
            }
            return root;
        }

        /// <summary>
        /// Caps full paths below 248 characters; used for destinations and for every path they will
        /// receive.
        /// </summary>
        private static void CheckLength(string path)
        {
            if (path.Length >= 248) throw new PathTooLongException("A destination plus update filename is too long. Choose a shorter destination folder: " + path);
        }
        /// <summary>
        /// True when path equals folder or lies beneath it, ignoring case and trailing backslashes.
        /// This is a plain text comparison that resolves neither links nor short names, so callers
        /// normalize first.
        /// </summary>
        private static bool Inside(string path, string folder)
        {
            var clean = path.TrimEnd('\\');
            return string.Equals(clean, folder.TrimEnd('\\'), StringComparison.OrdinalIgnoreCase) || path.StartsWith(folder.TrimEnd('\\') + "\\", StringComparison.OrdinalIgnoreCase);
        }

        /// <summary>
        /// Keeps one open PinDirectory handle per folder, keyed by path text ignoring case, until
        /// disposed. Each pinned folder's ancestors from the drive or share root down are pinned
        /// too, so no folder on the path can be replaced by a link while the pins are held.
        /// </summary>
        private sealed class DirectoryPins : IDisposable
        {
            private readonly Dictionary<string, Microsoft.Win32.SafeHandles.SafeFileHandle> handles =
                new Dictionary<string, Microsoft.Win32.SafeHandles.SafeFileHandle>(StringComparer.OrdinalIgnoreCase);
            /// <summary>
            /// Walks from the root down one component at a time. With create false, the walk stops
            /// at the first missing folder; with create true, missing folders are created and
            /// pinned. Example: for C:\A\B with only C:\A existing and create false, C:\ and C:\A
            /// are pinned.
            /// </summary>
            public void Ensure(string directory, bool create)
            {
                var full = Path.GetFullPath(directory);
                var root = Path.GetPathRoot(full);
                var current = root;
                PinOrCreate(current, create);
                foreach (var part in full.Substring(root.Length).Split(new[] { '\\' }, StringSplitOptions.RemoveEmptyEntries))
                {
                    current = Path.Combine(current, part);
                    if (!PinOrCreate(current, create)) break;
                }
            }
            private bool PinOrCreate(string directory, bool create)
            {
                // Paths already held are reused, so repeated calls for nested targets open handles
                // only for new folders.
                if (handles.ContainsKey(directory)) return true;
                uint attributes;
                if (!NativeIo.TryAttributes(directory, out attributes))
                {
                    if (!create) return false;
                    // PinDirectory still checks a folder created here, so a link appearing between
                    // the two calls is rejected.
                    Directory.CreateDirectory(directory);
                }
                handles.Add(directory, NativeIo.PinDirectory(directory));
                return true;
            }
            public void Dispose()
            {
                foreach (var handle in handles.Values) handle.Dispose();
                handles.Clear();
            }
        }

        /// <summary>
        /// Turns input into a full long-name path with no trailing backslash except at a root.
        /// Empty input throws when required and returns an empty string otherwise. Only drive paths
        /// like C:\ and UNC paths \\server\share are accepted. Device prefixes, wildcard
        /// characters, tabs, line breaks and colons after the drive are rejected.
        /// </summary>
        private static string Normalize(string path, bool required)
        {
            var value = (path ?? "").Trim().Replace('/', '\\');
            if (value.Length == 0) { if (required) throw new InvalidOperationException("Enter destination 1. Destination 2 is optional."); return ""; }
            if (!Regex.IsMatch(value, @"\A(?:[A-Za-z]:\\|\\\\[^\\]+\\[^\\]+(?:\\|\z))") ||
                value.StartsWith(@"\\?\", StringComparison.Ordinal) ||
                value.StartsWith(@"\\.\", StringComparison.Ordinal) ||
                value.IndexOfAny(new[] { '<', '>', '"', '|', '?', '*', '\r', '\n', '\t' }) >= 0 || value.Skip(2).Contains(':'))
                throw new InvalidOperationException("Enter a full Windows folder path, such as C:\\Galledex.");
            value = Path.GetFullPath(value);
            // If the destination does not exist yet, resolve its nearest existing
            // parent and restore the remaining child names.
            var existing = value;
            var tail = "";
            // GetLongPathName needs an existing path, so missing trailing names are moved into
            // tail until an existing ancestor resolves, and are then appended again. Example: for
            // C:\ABCDEF~1\New\Sub with only the first folder present, that folder resolves to its
            // long name and New\Sub is appended. Errors other than not-found, or reaching the
            // root, leave the GetFullPath result.
            while (true)
            {
                var physical = new StringBuilder(32768);
                var result = NativeIo.GetLongPathName(existing, physical, (uint)physical.Capacity);
                // A result of capacity or more is the size needed, not a written length, so it is
                // not accepted.
                if (result > 0 && result < physical.Capacity)
                {
                    value = tail.Length == 0 ? physical.ToString() : Path.Combine(physical.ToString(), tail);
                    break;
                }
                int error = Marshal.GetLastWin32Error();
                if (error != 2 && error != 3) break;
                var clean = existing.TrimEnd('\\');
                var parent = Path.GetDirectoryName(clean);
                if (string.IsNullOrEmpty(parent)) break;
                tail = tail.Length == 0 ? Path.GetFileName(clean) : Path.Combine(Path.GetFileName(clean), tail);
                existing = parent;
            }
            var root = Path.GetPathRoot(value);
            var body = value.Substring(root.Length).TrimEnd('\\');
            // Components are checked after resolution: trailing dots or spaces and reserved device
            // names, with or without an extension such as COM1.txt, are refused.
            foreach (var component in body.Split(new[] { '\\' }, StringSplitOptions.RemoveEmptyEntries))
                if (component.EndsWith(".", StringComparison.Ordinal) || component.EndsWith(" ", StringComparison.Ordinal) ||
                    Regex.IsMatch(component, @"\A(?:CON|PRN|AUX|NUL|COM[1-9]|LPT[1-9])(?:\.|\z)", RegexOptions.IgnoreCase))
                    throw new InvalidOperationException("The destination contains an invalid Windows folder name.");
            // Trailing backslashes are dropped except the root's own, so C:\App\ becomes C:\App
            // while C:\ stays.
            while (value.Length > root.Length && value.EndsWith(@"\", StringComparison.Ordinal))
                value = value.Substring(0, value.Length - 1);
            CheckLength(value);
            return value;
        }
    }
}
