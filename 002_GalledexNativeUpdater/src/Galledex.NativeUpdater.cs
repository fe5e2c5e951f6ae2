/*
 * Defines the data types for an install manifest, its file list, progress reports and
 * per-destination and overall results, plus a fixed set of colour palettes looked up by id.
 * NativePaths.ResolveDirectory turns a typed Windows folder path into the physical path of its
 * deepest existing folder. It opens the root and then each existing component in turn through Pin,
 * keeping every handle open until the end. Pin rejects any component that is a link, junction or
 * non-directory. Any components that do not exist yet are appended unchanged to the resolved path.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.IO.Compression;
using System.Security.Cryptography;
using System.Text;
using System.Text.RegularExpressions;
using System.Windows.Forms;
using System.Runtime.InteropServices;
using Microsoft.Win32.SafeHandles;
using NativeIo = Galledex.NativeUpdater.NativeInstaller.NativeIo;

namespace Galledex.NativeUpdater
{
    /// <summary>
    /// ThemeId starts as "charcoal", the same id as NativeThemes.DefaultId and the first palette,
    /// so an unset theme and an unknown one end up the same.
    /// </summary>
    public sealed class NativeManifest
    {
        public int FormatVersion = 1;
        public string ProductName = "Galledex";
        public string PackageName = "";
        public string Version = "";
        public string ReleaseDateIso = "";
        public string Notes = "";
        public string ThemeId = "charcoal";
        public string DefaultDestination1 = @"C:\Galledex";
        public string DefaultDestination2 = "";
        public bool PreviewOnly;
        public long ProjectPlanPdfLength;
        public string ProjectPlanPdfSha256 = "";
        public List<NativeFile> Files = new List<NativeFile>();
        public List<string> Directories = new List<string>();
    }

    /// <summary>
    /// Length and Sha256 hold the expected size and hash of the file at RelativePath.
    /// </summary>
    public sealed class NativeFile
    {
        public string RelativePath = "";
        public long Length;
        public string Sha256 = "";
    }

    public sealed class NativeProgress
    {
        public NativeStage Stage;
        public int DestinationIndex;
        public int DestinationCount;
        public long CompletedBytes;
        public long TotalBytes;
        public int Percent;
        public string Message = "";
        public string RelativePath = "";
        public string DestinationPath = "";
    }

    public sealed class NativeDestinationResult
    {
        public NativeDestinationState State;
        public int CopiedFiles;
        public string Path = "";
        public string ProjectPlansDirectory = "";
        public string ProjectPlanPdfPath = "";
        public string Error = "";
        public List<string> Warnings = new List<string>();
    }

    public sealed class NativeInstallResult
    {
        public bool Succeeded;
        public string Error = "";
        public string LogPath = "";
        public List<NativeDestinationResult> Destinations = new List<NativeDestinationResult>();
        public List<string> Warnings = new List<string>();
    }

    /// <summary>
    /// Every colour is readonly and set once by the internal constructor, so one instance can be
    /// shared by all callers.
    /// </summary>
    public sealed class NativeThemePalette
    {
        public readonly string Id;
        public readonly string Name;
        public readonly Color Paper;
        public readonly Color Ink;
        public readonly Color Muted;
        public readonly Color Accent;
        public readonly Color OnAccent;
        public readonly Color Soft;
        public readonly Color Warning;
        public readonly Color Line;
        public readonly Color AccentHover;
        public readonly Color SecondaryHover;
        public readonly bool IsDark;

        internal NativeThemePalette(string id, string name, bool isDark, Color paper, Color ink, Color muted, Color accent, Color onAccent, Color soft, Color warning, Color line, Color accentHover, Color secondaryHover)
        {
            Id = id; Name = name; IsDark = isDark; Paper = paper; Ink = ink; Muted = muted; Accent = accent; OnAccent = onAccent; Soft = soft; Warning = warning; Line = line; AccentHover = accentHover; SecondaryHover = secondaryHover;
        }
        /// <summary>
        /// List controls such as a ComboBox show an item's ToString, so they show the display name
        /// rather than the id.
        /// </summary>
        public override string ToString() { return Name; }
    }

    public static class NativeThemes
    {
        public const string DefaultId = "charcoal";
        /// <summary>
        /// Order matters: the first entry is the fallback that Get returns for an unknown id.
        /// </summary>
        private static readonly NativeThemePalette[] palettes = new[] {
            new NativeThemePalette("charcoal", "Default", true, Color.FromArgb(32, 39, 41), Color.FromArgb(237, 243, 243), Color.FromArgb(172, 189, 193), Color.FromArgb(122, 210, 204), Color.FromArgb(16, 44, 44), Color.FromArgb(24, 32, 34), Color.FromArgb(255, 198, 151), Color.FromArgb(59, 75, 78), Color.FromArgb(151, 226, 220), Color.FromArgb(45, 58, 60)),
            new NativeThemePalette("dark", "Dark", true, Color.FromArgb(24, 25, 28), Color.FromArgb(242, 243, 245), Color.FromArgb(182, 185, 191), Color.FromArgb(214, 220, 223), Color.FromArgb(25, 27, 30), Color.FromArgb(15, 16, 19), Color.FromArgb(255, 198, 151), Color.FromArgb(73, 76, 82), Color.FromArgb(235, 239, 241), Color.FromArgb(42, 44, 49)),
            new NativeThemePalette("light", "Light", false, Color.FromArgb(248, 250, 252), Color.FromArgb(26, 40, 48), Color.FromArgb(76, 94, 105), Color.FromArgb(0, 111, 107), Color.White, Color.FromArgb(234, 240, 244), Color.FromArgb(148, 65, 15), Color.FromArgb(147, 164, 174), Color.FromArgb(0, 91, 88), Color.FromArgb(218, 231, 236)),
            new NativeThemePalette("galledex", "Galledex", true, Color.FromArgb(17, 30, 20), Color.FromArgb(240, 248, 237), Color.FromArgb(178, 201, 171), Color.FromArgb(124, 222, 54), Color.FromArgb(15, 38, 14), Color.FromArgb(9, 20, 12), Color.FromArgb(255, 202, 156), Color.FromArgb(58, 87, 48), Color.FromArgb(155, 239, 87), Color.FromArgb(33, 55, 33))};
        /// <summary>
        /// Customer is kept outside the palettes array, so neither Get nor All ever returns it.
        /// </summary>
        public static readonly NativeThemePalette Customer = new NativeThemePalette("customer", "Customer", false, Color.White, Color.Black, Color.Black, Color.Black, Color.White, Color.White, Color.Black, Color.Black, Color.Black, Color.FromArgb(232, 232, 232));
        /// <summary>
        /// Clone gives each caller a new array, so changing it cannot reorder the shared list; the
        /// palette objects inside are still the shared ones.
        /// </summary>
        public static NativeThemePalette[] All { get { return (NativeThemePalette[])palettes.Clone(); } }
        /// <summary>
        /// Matches ids ignoring case and falls back to the first palette for null or unknown ids,
        /// e.g. "LIGHT" gives Light while "blue" gives Default.
        /// </summary>
        public static NativeThemePalette Get(string id)
        {
            foreach (var p in palettes) if (String.Equals(p.Id, id, StringComparison.OrdinalIgnoreCase)) return p;
            return palettes[0];
        }
    }

    public static class NativePaths
    {
        [StructLayout(LayoutKind.Sequential)]
        private struct AttributeTag { public uint Attributes; public uint Tag; }
        [DllImport("kernel32.dll", CharSet=CharSet.Unicode, SetLastError=true)] private static extern SafeFileHandle CreateFile(string name, uint access, uint share, IntPtr security, uint disposition, uint flags, IntPtr template);
        [DllImport("kernel32.dll", SetLastError=true)] private static extern bool GetFileInformationByHandleEx(SafeFileHandle file, int kind, out AttributeTag info, uint length);
        [DllImport("kernel32.dll", CharSet=CharSet.Unicode, SetLastError=true)] private static extern uint GetFinalPathNameByHandle(SafeFileHandle file, StringBuilder path, uint capacity, uint flags);

        public static string ResolveDirectory(string path)
        {
            // The UNC pattern alone would accept device forms such as \\?\C:\x, reading "?" as a
            // server and "C:" as a share, so those prefixes are rejected separately. A
            // drive-relative "C:x" fails because a backslash must follow the colon.
            if (string.IsNullOrWhiteSpace(path) || !Regex.IsMatch(path, @"\A(?:[A-Za-z]:\\|\\\\[^\\]+\\[^\\]+(?:\\|\z))") || path.StartsWith(@"\\?\", StringComparison.Ordinal) || path.StartsWith(@"\\.\", StringComparison.Ordinal)) throw new ArgumentException("A full ordinary Windows directory path is required.", "path");
            // GetFullPath collapses "." and ".." first, so C:\a\..\b walks only C:\ and b.
            string full = Path.GetFullPath(path);
            string root = Path.GetPathRoot(full);
            string[] parts = full.Substring(root.Length).Split(new[] { '\\' }, StringSplitOptions.RemoveEmptyEntries);
            // Each handle stays open until the method returns, so every parent is still held while
            // its child is checked; they are closed newest first.
            List<SafeFileHandle> handles = new List<SafeFileHandle>();
            try
            {
                string opened = root;
                // The root must exist (allowMissing is false) and must itself be an ordinary
                // directory.
                SafeFileHandle current = Pin(opened, false); handles.Add(current);
                int left = 0;
                // The loop stops at the first missing component. This leaves left at that
                // component's index for the appending loop below.
                for (; left < parts.Length; left++)
                {
                    string next = Path.Combine(opened, parts[left]);
                    SafeFileHandle child = Pin(next, true); if (child == null) break; handles.Add(child); current = child; opened = next;
                }
                // The buffer of 32768 characters covers the longest Windows path. Flag 0x2 asks
                // for the NT volume name, so the result has a form like
                // \Device\HarddiskVolume3\Galledex rather than a drive letter.
                var result = new StringBuilder(32768); uint n = GetFinalPathNameByHandle(current, result, (uint)result.Capacity, 0x2);
                // On success n is the length without the terminator; a value at or above the
                // capacity means the buffer was too small.
                if (n == 0 || n >= result.Capacity) throw Failure("Cannot resolve the physical destination folder", opened);
                // Trimming the trailing backslash, as a root path would have, keeps a single
                // separator when the missing components are appended.
                string resolved = result.ToString().TrimEnd('\\');
                // Components that do not exist yet are appended as typed, after the deepest
                // existing folder's physical path. For example, if only C:\Galledex exists,
                // C:\Galledex\a\b resolves to that folder's final path plus \a\b.
                for (; left < parts.Length; left++) resolved += "\\" + parts[left];
                return resolved;
            }
            finally { for (int i = handles.Count - 1; i >= 0; i--) handles[i].Dispose(); }
        }

        /// <summary>
        /// Returns an open handle to an ordinary directory. It returns null only when allowMissing
        /// is set and the entry or its path was not found (Win32 errors 2 and 3); every other
        /// failure throws.
        /// </summary>
        private static SafeFileHandle Pin(string path, bool allowMissing)
        {
            // The handle reads attributes only and shares read and write. OpenExisting opens only
            // an existing entry. BackupSemantics is needed to open a directory, and ReparsePoint
            // opens a link itself instead of following it.
            SafeFileHandle handle = CreateFile(path, NativeIo.ReadAttributes, NativeIo.ShareReadWrite, IntPtr.Zero, NativeIo.OpenExisting, NativeIo.ReparsePoint | NativeIo.BackupSemantics, IntPtr.Zero);
            if (handle.IsInvalid)
            {
                // The error code is read before Dispose, which could otherwise overwrite the
                // thread's last Win32 error.
                int error = Marshal.GetLastWin32Error(); handle.Dispose();
                if (allowMissing && (error == 0x2 || error == 0x3)) return null;
                throw new IOException("Cannot inspect destination folder " + path + ": " + new Win32Exception(error).Message);
            }
            AttributeTag tag;
            // Failure is built before the handle is disposed, so its message reports the query's
            // own error; 8 is the size of AttributeTag.
            if (!GetFileInformationByHandleEx(handle, NativeIo.AttributeTagClass, out tag, 8)) { IOException f = Failure("Cannot inspect destination folder", path); handle.Dispose(); throw f; }
            // Masking both bits means a junction, which has Directory and Reparse set, fails the
            // test. A file, which has neither, fails too.
            if ((tag.Attributes & (NativeIo.Directory | NativeIo.Reparse)) != NativeIo.Directory) { handle.Dispose(); throw new IOException("Folder paths must contain only ordinary directories, without links or junctions: " + path); }
            return handle;
        }
        /// <summary>
        /// The exception message uses the thread's last Win32 error, so this must be called right
        /// after the failing native call.
        /// </summary>
        private static IOException Failure(string message, string path) { return new IOException(message + ": " + path + ". " + new Win32Exception(Marshal.GetLastWin32Error()).Message); }
    }
}
