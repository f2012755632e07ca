/*
 * Tests cSettings and cIni against real INI files. TempFolder gives each test's class instance a
 * new folder of its own, and xUnit's Dispose call after the test deletes it with every file in it.
 * The tests check typed reads and writes with defaults, the exact file text written, that a
 * hand-written file keeps its lines, listing of sections and keys, non-ASCII text and paths, and
 * loading and saving control values.
 */
using System;
using System.Drawing;
using System.IO;
using System.Windows.Forms;
using Xunit;

namespace GARDENOR.Lib.Tests
{
    // A temp folder per test; every profile goes through cIni and the kernel32 stand-in (kernel32.so).
    public abstract class TempFolder : IDisposable
    {
        /// <summary>
        /// The Guid in N form (32 hex digits, no hyphens) keeps the folders of tests running in
        /// parallel apart.
        /// </summary>
        protected readonly string Dir = Path.Combine(Path.GetTempPath(), "gardenor-lib-" + Guid.NewGuid().ToString("N"));
        protected TempFolder() { Directory.CreateDirectory(Dir); }
        public void Dispose() { Directory.Delete(Dir, true); }
        protected string FileIn(string name) { return Path.Combine(Dir, name); }
    }

    public class SettingsTests : TempFolder
    {
        [Fact]
        public void WritesAndReadsStringsIntegersAndBooleans()
        {
            var s = new cSettings(FileIn("gardenor.ini"));
            Assert.Equal("none", s.ReadString("General", "Name", "none"));   // no file yet
            s.WriteString("General", "Name", "Mill ä1");
            s.WriteInteger("General", "Count", -42);
            s.WriteBool("General", "On", true);
            s.WriteBool("General", "Off", false);
            s.WriteString("General", "Name", "Mill ä2");                      // overwrites

            Assert.Equal("Mill ä2", s.ReadString("GENERAL", "name"));          // without case
            Assert.Equal(-42, s.ReadInteger("General", "Count"));
            Assert.True(s.ReadBool("General", "On"));
            Assert.False(s.ReadBool("General", "Off", true));
            // Setting takes only a key and, by these asserts, reads the General section; the
            // default's type picks the string or the bool overload.
            Assert.Equal("Mill ä2", s.Setting("Name", "x"));
            Assert.True(s.Setting("On", false));
            Assert.Equal("dflt", s.ReadString("General", "Missing", "dflt"));
            Assert.Equal(7, s.ReadInteger("Other", "Count", 7));
            Assert.True(s.ReadBool("General", "Missing", true));
        }

        [Fact]
        public void ProfileIsAPlainIniFileThatReadsAsWritten()
        {
            // A Windows path with '\' names the same file.
            var s = new cSettings(FileIn("plain.ini").Replace('/', '\\'));
            s.WriteString("General", "Path", @"C:\NC\Programs");
            s.WriteInteger("Ports", "Baud", 9600);
            s.WriteBool("General", "Inch", true);
            // The expected text has lines ending in \n, no spaces around '=', true stored as -1,
            // backslashes in values kept as written, and sections in the order first written.
            Assert.Equal("[General]\nPath=C:\\NC\\Programs\nInch=-1\n[Ports]\nBaud=9600\n", File.ReadAllText(FileIn("plain.ini")));
        }

        [Fact]
        public void ReadsAHandWrittenIniAndKeepsItsLinesOnWrite()
        {
            // CRLF endings, a comment line, padding, quotes and a hex number; 0x10 must read as
            // 16.
            File.WriteAllText(FileIn("hand.ini"), "; machine\r\n[Machine]\r\n  Name =  \"Mill 1\"  \r\nBaud = 0x10\r\n\r\n[Other]\r\nX=1\r\n");
            var s = new cSettings(FileIn("hand.ini"));
            Assert.Equal("Mill 1", s.ReadString("machine", "NAME"));           // trimmed, quotes off
            Assert.Equal(16, s.ReadInteger("Machine", "Baud"));
            s.WriteString("machine", "Port", "COM1");                         // goes to the end of the section
            // After the write every line ends in \n, and the padded Name line and the [Machine]
            // header keep their form. Port lands after Baud, ahead of the blank line before
            // [Other].
            Assert.Equal("; machine\n[Machine]\n  Name =  \"Mill 1\"  \nBaud = 0x10\nPort=COM1\n\n[Other]\nX=1\n", File.ReadAllText(FileIn("hand.ini")));
        }

        [Fact]
        public void ListsSectionsAndTheKeysOfASection()
        {
            var s = new cSettings(FileIn("list.ini"));
            s.WriteString("General", "Language", "Deutsch");
            s.WriteString("Ports", "Port", "/dev/ttyS0");
            s.WriteInteger("Ports", "Baud", 4800);

            // ReadSections lists names in file order. ReadSection matches without case and puts
            // key and value in columns 0 and 1; a missing section gives null, not an empty array.
            Assert.Equal(new[] { "General", "Ports" }, s.ReadSections());
            string[,] keys = s.ReadSection("ports");
            Assert.Equal(new[] { "Port", "/dev/ttyS0", "Baud", "4800" }, new[] { keys[0, 0], keys[0, 1], keys[1, 0], keys[1, 1] });
            Assert.Null(s.ReadSection("Missing"));
        }

        [Fact]
        public void WritesAndReadsNonAsciiTextInAProfileWhosePathHasItAndANullValueDeletes()
        {
            Directory.CreateDirectory(FileIn("Máquinas"));
            // The folder name has a non-ASCII letter, so the path itself must reach the file
            // intact.
            var ini = new cIni(FileIn("Máquinas/mill.ini"));
            ini.WriteString("S", "Greeting", "Grüße");
            ini.WriteString("S", "Other", "x");
            Assert.Equal("Grüße", ini.GetString("s", "greeting", ""));
            Assert.Equal("Grüße", ini.GetString("S", "Missing", "Grüße"));
            // A null value removes the key's line, as the expected file text shows.
            ini.WriteString("S", "Other", null);
            Assert.Equal("[S]\nGreeting=Grüße\n", File.ReadAllText(FileIn("Máquinas/mill.ini")));
        }

        [Fact]
        public void LoadsAndSavesSettingsIntoAndFromControls()
        {
            var s = new cSettings(FileIn("controls.ini"));
            var items = new object[] { "COM1", "COM2" };
            var combo = new ComboBox();
            combo.Items.AddRange(items);
            combo.SelectedIndex = 1;
            // SaveSetting without a section writes to General, the section that the Port loads and
            // the COM9 write below name.
            s.SaveSetting("Path", new TextBox { Text = "/nc" });
            s.SaveSetting("Inch", new CheckBox { Checked = true }, "Opt");
            s.SaveSetting("Port", combo);
            var saved = new FontDialog { Font = new Font(FontFamily.GenericSansSerif, 12) };
            s.SaveSetting("Font", saved);

            var text = new TextBox();
            var check = new CheckBox();
            var unset = new CheckBox();
            var combo2 = new ComboBox();
            combo2.Items.AddRange(items);
            var font = new FontDialog();
            s.LoadSetting("Path", text);
            s.LoadSetting("Inch", check, "Opt", false);
            // A missing key with the default true must check the box.
            s.LoadSetting("Missing", unset, true);
            s.LoadSetting("Port", combo2, "General", "");
            s.LoadSetting("Font", font);
            Assert.Equal("/nc", text.Text);
            Assert.True(check.Checked);
            Assert.True(unset.Checked);
            // combo2 must select the very object in its Items whose text was saved, not a new
            // string.
            Assert.Same(items[1], combo2.SelectedItem);
            Assert.Equal(saved.Font.Name, font.Font.Name);
            Assert.Equal(12, font.Font.Size);

            s.SaveSetting("Fancy", new DevComponents.DotNetBar.Controls.CheckBoxX { Checked = true });
            var fancy = new DevComponents.DotNetBar.Controls.CheckBoxX();
            s.LoadSetting("Fancy", fancy, false);                              // the bool-default overload
            Assert.True(fancy.Checked);

            // COM9 is not among combo2's items, so loading must put it in the combo's Text instead
            // of a selection.
            s.WriteString("General", "Port", "COM9");                          // not in the list: the text
            s.LoadSetting("Port", combo2, "General", "");
            Assert.Equal("COM9", combo2.Text);
        }
    }
}
