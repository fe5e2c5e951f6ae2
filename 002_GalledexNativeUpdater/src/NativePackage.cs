/*
 * Reads an update package appended to the end of an EXE, checks its JSON manifest, and extracts
 * its payload files and Project Plan PDF into a staging folder. Open reads the trailer and loads
 * the whole zip into memory. It then deserializes manifest.json and refuses bad versions, unsafe
 * paths and negative or overflowing lengths before it returns an instance. Stage reopens the same
 * in-memory zip and streams each entry to disk through Extract, which hashes and counts bytes as
 * it goes and reports running progress. Under, CheckedTotal and Percent are public helpers that
 * these steps share.
 */
using System;
using System.IO;
using System.IO.Compression;
using System.Linq;
using System.Runtime.Serialization.Json;
using System.Security.Cryptography;
using System.Text;
using System.Text.RegularExpressions;

namespace Galledex.NativeUpdater
{
    /// <summary>
    /// The update package travels at the end of the updater's own EXE:
    /// [EXE][zip: manifest.json, payload/..., plan.pdf][zip length, int64 little-endian]["GDXPKG01"].
    /// </summary>
    public sealed class NativePackage
    {
        private const string Marker = "GDXPKG01";
        /// <summary>
        /// The whole appended zip, kept in memory so Stage can reopen it without reading the EXE
        /// again.
        /// </summary>
        private readonly byte[] zip;
        public readonly NativeManifest Manifest;

        private NativePackage(byte[] zip, NativeManifest manifest) { this.zip = zip; Manifest = manifest; }

        public static NativePackage Open(string exePath)
        {
            byte[] zip;
            using (var file = new FileStream(exePath, FileMode.Open, FileAccess.Read, FileShare.Read))
            {
                // The last 16 bytes of the file: an 8-byte length followed by the 8-byte ASCII
                // marker.
                var trailer = new byte[16];
                if (file.Length < trailer.Length) throw new InvalidDataException("This EXE does not contain an update package.");
                file.Seek(-trailer.Length, SeekOrigin.End);
                ReadAll(file, trailer);
                if (Encoding.ASCII.GetString(trailer, 8, 8) != Marker) throw new InvalidDataException("This EXE does not contain an update package.");
                var length = BitConverter.ToInt64(trailer, 0);
                // The zip must fit between the start of the file and the trailer, and it must fit
                // in one byte array, whose length is an int.
                if (length <= 0 || length > file.Length - trailer.Length || length > int.MaxValue) throw new InvalidDataException("The update package in this EXE is damaged.");
                // Example: a 1,000-byte zip spans offsets -1,016 to -17 from the end, so the seek
                // goes to -1,016.
                file.Seek(-trailer.Length - length, SeekOrigin.End);
                ReadAll(file, zip = new byte[length]);
            }
            NativeManifest manifest;
            using (var archive = new ZipArchive(new MemoryStream(zip, false), ZipArchiveMode.Read))
            {
                var entry = archive.GetEntry("manifest.json");
                if (entry == null) throw new InvalidDataException("The update package has no manifest.");
                using (var input = entry.Open()) manifest = (NativeManifest)new DataContractJsonSerializer(typeof(NativeManifest)).ReadObject(input);
            }
            // An explicit JSON null overrides the field defaults, so the lists and names are checked here.
            if (manifest == null || manifest.FormatVersion != 1) throw new InvalidDataException("The update package format is not supported.");
            if (manifest.Files == null || manifest.Directories == null || manifest.Files.Any(file => file == null) || manifest.Version == null)
                throw new InvalidDataException("The update manifest is incomplete.");
            // The version names the Project Plan PDF, so it must be one valid file name.
            if (manifest.Version.IndexOfAny(new[] { '/', '\\' }) >= 0) throw new InvalidDataException("The update version is not a valid file name: " + manifest.Version);
            // Under is called here only for its checks; the joined result is discarded.
            Under("X:", manifest.Version + ".pdf");
            foreach (var path in manifest.Directories.Concat(manifest.Files.Select(file => file.RelativePath))) Under("X:", path);
            // Called here so that a negative or overflowing total is refused before any
            // extraction; Stage computes it again for progress.
            CheckedTotal(manifest);
            return new NativePackage(zip, manifest);
        }

        /// <summary>
        /// Extracts every file to stageDir\payload\RelativePath and the plan to stageDir\plan.pdf,
        /// checking each length and SHA-256 against the manifest while it is written.
        /// </summary>
        public NativeManifest Stage(string stageDir, Action<NativeProgress> report)
        {
            // The total covers every payload file plus the PDF, so the percentage runs across the
            // whole stage rather than restarting for each file.
            long total = CheckedTotal(Manifest), done = 0;
            using (var archive = new ZipArchive(new MemoryStream(zip, false), ZipArchiveMode.Read))
            {
                foreach (var file in Manifest.Files)
                    done = Extract(archive, "payload/" + file.RelativePath, Under(stageDir, "payload/" + file.RelativePath), file.Length, file.Sha256, file.RelativePath, done, total, report);
                Extract(archive, "plan.pdf", Under(stageDir, "plan.pdf"), Manifest.ProjectPlanPdfLength, Manifest.ProjectPlanPdfSha256, "Project Plan.pdf", done, total, report);
            }
            return Manifest;
        }

        /// <summary>
        /// Returns done plus the bytes written for this entry, and throws instead if the entry's
        /// length or hash differs from the manifest.
        /// </summary>
        private static long Extract(ZipArchive archive, string name, string target, long length, string sha256, string shown,
            long done, long total, Action<NativeProgress> report)
        {
            // Zip entry names use forward slashes, so any backslashes in a manifest path are
            // mapped to them.
            var entry = archive.GetEntry(name.Replace('\\', '/'));
            if (entry == null) throw new InvalidDataException("The update package is missing " + shown + ".");
            // Under always joins with a backslash, so the parent folder is everything before the
            // last one. CreateNew below throws if the target file already exists.
            Directory.CreateDirectory(target.Substring(0, target.LastIndexOf('\\')));
            long written = 0;
            using (var hash = SHA256.Create())
            using (var input = entry.Open())
            using (var output = new FileStream(target, FileMode.CreateNew, FileAccess.Write, FileShare.None))
            {
                var buffer = new byte[131072];
                int read;
                // Reading stops as soon as the entry is longer than the manifest says.
                while (written <= length && (read = input.Read(buffer, 0, buffer.Length)) > 0)
                {
                    written += read;
                    hash.TransformBlock(buffer, 0, read, null, 0);
                    output.Write(buffer, 0, read);
                    report(new NativeProgress { Stage = NativeStage.Verifying, Message = "Verifying " + shown, RelativePath = shown,
                        CompletedBytes = done + written, TotalBytes = total, Percent = Percent(done + written, total) });
                }
                // Example: with length 5 and a 5-byte entry, the first read leaves written at 5,
                // the next read returns 0 and the loop ends. A 6-byte entry ends with written at 6
                // and is refused here. The empty final block completes the hash so that hash.Hash
                // can be read.
                hash.TransformFinalBlock(buffer, 0, 0);
                // BitConverter gives hyphenated uppercase hex; the hyphens are removed and case is
                // ignored in the comparison.
                if (written != length || !string.Equals(BitConverter.ToString(hash.Hash).Replace("-", ""), sha256, StringComparison.OrdinalIgnoreCase))
                    throw new InvalidDataException("The update file " + shown + " does not match its checksum. No destination files were changed.");
            }
            return done + written;
        }

        /// <summary>
        /// Joins a release path to root with backslashes. Rooted, drive, UNC, empty, "." and ".."
        /// segments, colons (alternate data streams), invalid characters and device names are refused.
        /// </summary>
        public static string Under(string root, string relativePath)
        {
            // Null is treated as empty, which gives one empty segment and is refused.
            var path = (relativePath ?? "").Replace('/', '\\');
            // A trailing dot covers "." and ".."; an empty segment catches leading, trailing or
            // doubled separators, so rooted and UNC paths fail; the colon catches drive letters.
            foreach (var part in path.Split('\\'))
                if (part.Length == 0 || part.EndsWith(".", StringComparison.Ordinal) || part.EndsWith(" ", StringComparison.Ordinal) ||
                    part.Any(c => c < ' ' || "<>\"|?*:".IndexOf(c) >= 0) ||
                    Regex.IsMatch(part, @"\A(?:CON|PRN|AUX|NUL|COM[1-9]|LPT[1-9])(?:\.|\z)", RegexOptions.IgnoreCase))
                    throw new InvalidDataException("The update contains an unsafe path: " + relativePath);
            // Example: root C:\Galledex\ and sub/a.txt give C:\Galledex\sub\a.txt.
            return root.TrimEnd('\\') + "\\" + path;
        }

        public static long CheckedTotal(NativeManifest manifest)
        {
            // Negative lengths are refused first, so the sum can only grow.
            if (manifest.ProjectPlanPdfLength < 0 || manifest.Files.Any(file => file.Length < 0)) throw new InvalidDataException("The update manifest has a negative length.");
            var total = manifest.ProjectPlanPdfLength;
            // checked throws OverflowException instead of wrapping past long.MaxValue.
            foreach (var file in manifest.Files) total = checked(total + file.Length);
            return total;
        }

        public static int Percent(long done, long total)
        {
            // Example: 50 of 200 bytes gives 25. A zero total counts as complete, and the result
            // is clamped to 0–100.
            return total <= 0 ? 100 : (int)Math.Max(0, Math.Min(100, done * 100.0 / total));
        }

        private static void ReadAll(Stream input, byte[] buffer)
        {
            // Stream.Read may return fewer bytes than asked for, so this loops until the buffer is
            // full; a zero read means the file ended early.
            for (int at = 0, read; at < buffer.Length; at += read)
                if ((read = input.Read(buffer, at, buffer.Length - at)) == 0) throw new EndOfStreamException("The update package in this EXE is cut short.");
        }
    }
}
