/*
 * Tests NativePackage against EXEs built in temporary folders. A good package opens and stages its
 * file and PDF with the right content. A payload whose bytes differ from the manifest hash is
 * refused. Under joins safe paths and refuses parent, rooted, drive and UNC paths. MakeExe builds
 * the package layout by hand, so each test sets the content and the declared hash separately.
 */
using System;
using System.IO;
using System.IO.Compression;
using System.Linq;
using System.Security.Cryptography;
using System.Text;
using Xunit;

namespace Galledex.NativeUpdater.Tests
{
    public class NativePackageTests
    {
        private static string Sha(string text)
        {
            // Uppercase hex without hyphens, the form that Extract compares against.
            using (var sha = SHA256.Create()) return BitConverter.ToString(sha.ComputeHash(Encoding.UTF8.GetBytes(text))).Replace("-", "");
        }

        /// <summary>An EXE with a package appended: [exe][zip][length][GDXPKG01].</summary>
        private static string MakeExe(string dir, string content, string manifestSha)
        {
            // content.Length counts characters, which equals the byte count for the ASCII strings
            // these tests use.
            var manifest = "{\"FormatVersion\":1,\"Version\":\"2024.1\",\"Files\":[{\"RelativePath\":\"sub/a.txt\",\"Length\":" + content.Length +
                ",\"Sha256\":\"" + manifestSha + "\"}],\"ProjectPlanPdfLength\":4,\"ProjectPlanPdfSha256\":\"" + Sha("%PDF") + "\"}";
            var zip = new MemoryStream();
            // leaveOpen is true so the stream survives when the archive is disposed, which writes
            // the central directory, and its bytes can then be copied.
            using (var archive = new ZipArchive(zip, ZipArchiveMode.Create, true))
                foreach (var entry in new[] { Tuple.Create("manifest.json", manifest), Tuple.Create("payload/sub/a.txt", content), Tuple.Create("plan.pdf", "%PDF") })
                    using (var writer = new StreamWriter(archive.CreateEntry(entry.Item1).Open())) writer.Write(entry.Item2);
            var exe = Path.Combine(dir, "Update.exe");
            // zip.Length is a long, so GetBytes writes the 8-byte length that the trailer expects.
            File.WriteAllBytes(exe, Encoding.ASCII.GetBytes("MZ").Concat(zip.ToArray()).Concat(BitConverter.GetBytes(zip.Length)).Concat(Encoding.ASCII.GetBytes("GDXPKG01")).ToArray());
            return exe;
        }

        private static string NewDir()
        {
            return Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "gdx-test-" + Guid.NewGuid().ToString("N"))).FullName;
        }

        [Fact]
        public void OpenAndStageWriteTheFilesWithTheirContent()
        {
            var dir = NewDir();
            var package = NativePackage.Open(MakeExe(dir, "hello", Sha("hello")));
            Assert.Equal("2024.1", package.Manifest.Version);
            package.Stage(Path.Combine(dir, "stage"), update => { });
            Assert.Equal("hello", File.ReadAllText(Path.Combine(dir, "stage", "payload", "sub", "a.txt")));
            Assert.Equal("%PDF", File.ReadAllText(Path.Combine(dir, "stage", "plan.pdf")));
            Directory.Delete(dir, true);
        }

        [Fact]
        public void StageRefusesAFileWhoseBytesDoNotMatchItsSha256()
        {
            // "hellO" has the same length as "hello", so only the hash check can refuse it.
            var package = NativePackage.Open(MakeExe(NewDir(), "hellO", Sha("hello")));
            Assert.Throws<InvalidDataException>(() => package.Stage(Path.Combine(NewDir(), "stage"), update => { }));
        }

        [Fact]
        public void UnderJoinsReleasePathsAndRefusesParentAndRootedPaths()
        {
            Assert.Equal(@"C:\Galledex\sub\a.txt", NativePackage.Under(@"C:\Galledex", "sub/a.txt"));
            // Each path breaks a different rule in Under: a segment ending in a dot, an empty
            // leading segment, a colon, or empty UNC segments.
            foreach (var path in new[] { @"..\a.txt", "sub/../../a.txt", @"\a.txt", @"C:\a.txt", @"\\server\share\a.txt" })
                Assert.Throws<InvalidDataException>(() => NativePackage.Under(@"C:\Galledex", path));
        }
    }
}
