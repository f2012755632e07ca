/*
 * Tests CLanguage, which reads and writes .lng language files. Each test writes a file into its
 * own temp folder through Load, then checks text lookup with escapes, the exact text written back,
 * scrambled values, translation and templates of form captions, and handlers added by ClickEdit.
 * MakeForm builds one control of each kind the translator handles, and Captions reads their
 * captions back in one fixed order. That way a translated form compares as a single array, either
 * with the expected texts or with a fresh MakeForm. The text section and the tooltip suffix come
 * from a.y, so the expected file text holds them as digits.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using DevComponents.DotNetBar;
using GARDENOR.cLanguage;
using Xunit;

namespace GARDENOR.Lib.Tests
{
    public class LanguageTests : TempFolder
    {
        // Section and key names the library builds from hidden strings, as the stand-in gives them.
        static readonly string TextSection = a.y(-1146514524), TipSuffix = a.y(-1146514553);

        /// <summary>
        /// Overwrites de.lng before LanguageFile reads it, so a second Load in one test replaces
        /// the file the first one wrote.
        /// </summary>
        CLanguage Load(string content)
        {
            File.WriteAllText(FileIn("de.lng"), content);
            var lang = new CLanguage();
            lang.LanguageFile(FileIn("de.lng"));
            return lang;
        }

        /// <summary>
        /// Turns GetSection's rows (key in column 0, value in column 1) into a dictionary, stopping
        /// at the first null key; a repeated key keeps its last value.
        /// </summary>
        static Dictionary<string, string> Entries(CLanguage lang, string section)
        {
            var d = new Dictionary<string, string>();
            string[,] e = lang.GetSection(section);
            for (int i = 0; i < e.GetLength(0) && e[i, 0] != null; i++) d[e[i, 0]] = e[i, 1];
            return d;
        }

        [Fact]
        public void LoadsALanguageFileAndReturnsTexts()
        {
            var lang = Load("[" + TextSection + "]\nGreeting=Hallo\\tWelt\n[frmMain]\nLines = Zeile 1\\nZeile \\u00e4 \n");
            Assert.True(lang.Loaded);
            Assert.Equal(FileIn("de.lng"), lang.GetLanguageFile());
            Assert.Equal("Zeile 1\nZeile ä", lang.GetText("FRMMAIN", "lines", "x"));
            Assert.Equal("Hallo\tWelt", lang.GetText("Greeting", "x"));
            Assert.Equal("Fehlt\t{0}", lang.GetText("frmMain", "Missing", "Fehlt\\t{0}"));
            Assert.Equal("Days left: {0}", lang.GetText(sDefault: "Days left: {0}"));   // VB's GetText(, "...")
            Assert.Equal("Greeting", lang.GetTexts()[0, 0]);
        }

        [Fact]
        public void WritesTexts()
        {
            var lang = Load("");
            lang.SetText("frmMain", "Title", "Grüße €");
            lang.SetText("Ok", "Gut");
            Assert.Equal("Grüße €", lang.GetText("frmMain", "Title", "x"));
            // New sections follow in the order first written, with bare key=value lines ending in
            // \n. ReadAllText reads UTF-8 by default, so ü and € must be written as UTF-8.
            Assert.Equal("[frmMain]\nTitle=Grüße €\n[" + TextSection + "]\nOk=Gut\n", File.ReadAllText(FileIn("de.lng")));
        }

        [Fact]
        public void ScramblesAndUnscramblesAText()
        {
            // A wrong key must not restore the text, and input that is not valid Base64 must give
            // an empty string, not an exception.
            string s = CLanguage.Scramble("Geheim ä", "key");
            Assert.NotEqual("Geheim ä", s);
            Assert.Equal("Geheim ä", CLanguage.Unscramble(s, "key"));
            Assert.NotEqual("Geheim ä", CLanguage.Unscramble(s, "other"));
            Assert.Equal("", CLanguage.Unscramble("no base64!", "key"));

            var lang = Load("");
            // The file must not hold the plain text, and a missing key returns the default as it
            // is.
            lang.SetScrambledText("Lic", "Name", "Geheim", "key");
            Assert.DoesNotContain("Geheim", File.ReadAllText(FileIn("de.lng")));
            Assert.Equal("Geheim", lang.GetScrambledText("Lic", "Name", "d", "key"));
            Assert.Equal("d", lang.GetScrambledText("Lic", "Missing", "d", "key"));
        }

        /// <summary>
        /// Each Name is the control's key in the language file. The cases the translator must reach
        /// are the label nested in the group box, the ribbon and strip items, and the tab captions,
        /// which are held on each TabItem but keyed by the panel name (tab, sup).
        /// </summary>
        static Form MakeForm()
        {
            var f = new Form { Name = "frmTest", Text = "Title" };
            var grp = new GroupBox { Name = "grp", Text = "Group" };
            grp.Controls.Add(new Label { Name = "lbl", Text = "Label" });
            var bar = new RibbonBar { Name = "bar", Text = "Bar" };
            bar.Items.Add(new ButtonItem { Name = "item", Text = "Item" });
            var ts = new ToolStrip { Name = "ts" };
            ts.Items.Add(new ToolStripButton { Name = "tsb", Text = "Tool", ToolTipText = "Tip" });
            f.Controls.AddRange(new Control[] {
                grp, bar, ts, new Button { Name = "btn", Text = "Button" }, new CheckBox { Name = "chk", Text = "Check" },
                new ExpandablePanel { Name = "exp", TitleText = "Expand" },
                new TabControlPanel { Name = "tab", TabItem = new TabItem(new System.ComponentModel.Container()) { Name = "tabItem", Text = "Tab" } },
                new SuperTabControlPanel { Name = "sup", TabItem = new SuperTabItem { Name = "supItem", Text = "Super" } } });
            return f;
        }

        /// <summary>
        /// Find also searches nested controls, and [0] throws when no control has the name; strip
        /// items are not controls, so they are read through ts.Items.
        /// </summary>
        static string[] Captions(Form f)
        {
            Control c(string n) { return f.Controls.Find(n, true)[0]; }
            var ts = (ToolStrip)c("ts");
            return new[] { f.Text, c("grp").Text, c("lbl").Text, c("btn").Text, c("chk").Text, ((RibbonBar)c("bar")).Items[0].Text,
                ts.Items[0].Text, ts.Items[0].ToolTipText, ((ExpandablePanel)c("exp")).TitleText,
                ((TabControlPanel)c("tab")).TabItem.Text, ((SuperTabControlPanel)c("sup")).TabItem.Text };
        }

        [Fact]
        public void TranslatesAFormsControlCaptions()
        {
            // There is no btn entry, so its caption must stay Button; the tooltip key is the item
            // name plus TipSuffix.
            var lang = Load("[frmTest]\nfrmTest=Titel\ngrp=Gruppe\nlbl=Beschriftung\nchk=Haken\nitem=Knopf\ntsb=Werkzeug\n" +
                "tsb" + TipSuffix + "=Hinweis\nexp=Aufklappen\ntab=Reiter\nsup=Super-Reiter\n");
            var f = MakeForm();
            lang.Translate(f);
            Assert.Equal(new[] { "Titel", "Gruppe", "Beschriftung", "Button", "Haken", "Knopf", "Werkzeug", "Hinweis", "Aufklappen", "Reiter", "Super-Reiter" }, Captions(f));
        }

        [Fact]
        public void WritesATemplateOfAFormsCaptions()
        {
            var lang = Load("");
            lang.MakeTemplate(MakeForm());
            var e = Entries(lang, "frmTest");
            foreach (var kv in new Dictionary<string, string> { { "frmTest", "Title" }, { "grp", "Group" }, { "lbl", "Label" }, { "btn", "Button" },
                { "chk", "Check" }, { "item", "Item" }, { "tsb", "Tool" }, { "tsb" + TipSuffix, "Tip" }, { "exp", "Expand" }, { "tab", "Tab" }, { "sup", "Super" } })
                Assert.Equal(kv.Value, e[kv.Key]);

            // The template translates a form back to the captions it was made from.
            var f = MakeForm();
            foreach (var n in new[] { "grp", "lbl", "chk" }) f.Controls.Find(n, true)[0].Text = "?";
            lang.Translate(f);
            Assert.Equal(Captions(MakeForm()), Captions(f));
        }

        [Fact]
        public void WritesATemplateOfAFormWithAMenuItemWithoutToolTip()
        {
            var lang = Load("");
            var f = new Form { Name = "frmMenu", Text = "Menu" };
            var ms = new MenuStrip { Name = "ms" };
            ms.Items.Add(new ToolStripMenuItem { Name = "mnuFile", Text = "File" });
            f.Controls.Add(ms);
            lang.MakeTemplate(f);
            // The item without a tooltip writes no tip line, the MenuStrip itself writes no line,
            // and the title is keyed by the form's name.
            Assert.Equal("[frmMenu]\nfrmMenu=Menu\nmnuFile=File\n", File.ReadAllText(FileIn("de.lng")));
        }

        [Fact]
        public void TranslatesAndTemplatesMenuItemsAtEveryDepth()
        {
            var f = new Form { Name = "frmMenu", Text = "Menu" };
            var last = new ToolStripMenuItem { Name = "mnuLast", Text = "Last" };
            var file = new ToolStripMenuItem { Name = "mnuFile", Text = "File" };
            // mnuLast sits two levels deep, inside mnuRecent's drop-down, so both template and
            // translation must recurse through DropDownItems.
            file.DropDownItems.Add(new ToolStripMenuItem("Recent", null, last) { Name = "mnuRecent" });
            var find = new ToolStripTextBox { Name = "txtFind", Text = "Find" };
            var ms = new MenuStrip { Name = "ms" };
            ms.Items.AddRange(new ToolStripItem[] { file, new ToolStripSeparator { Name = "sep" }, find });
            f.Controls.Add(ms);
            var drop = new ToolStripDropDownButton { Name = "ddb", Text = "Drop" };
            drop.DropDownItems.Add(new ToolStripMenuItem { Name = "mnuDrop", Text = "Dropped" });
            // This strip is never placed on the form; the overloads taking items and f file its
            // entries under the form's section.
            var items = new ToolStrip { Name = "ts" }.Items;
            items.Add(drop);

            var lang = Load("");
            lang.MakeTemplate(f);
            lang.MakeTemplate(items, f);
            var e = Entries(lang, "frmMenu");
            Assert.Equal(new[] { "Last", "Find", "Drop", "Dropped" }, new[] { e["mnuLast"], e["txtFind"], e["ddb"], e["mnuDrop"] });

            lang = Load("[frmMenu]\nmnuLast=Letzte\ntxtFind=Suche\nddb=Runter\nmnuDrop=Gefallen\n");
            lang.Translate(f);
            lang.Translate(items, f);
            // Nothing is asserted about the nameless MenuItem; the call only has to run without
            // throwing.
            lang.Translate(new ContextMenu(new[] { new MenuItem("Open") }), f);
            Assert.Equal(new[] { "Letzte", "Suche", "Runter", "Gefallen" }, new[] { last.Text, find.Text, drop.Text, drop.DropDownItems[0].Text });
        }

        [Fact]
        public void TranslatingWithoutALanguageFileChangesNothing()
        {
            // Without a LanguageFile call Loaded stays false, and every Translate overload used
            // here must leave the captions unchanged.
            var lang = new CLanguage();
            Assert.False(lang.Loaded);
            var f = MakeForm();
            lang.Translate(f);
            Assert.Equal(Captions(MakeForm()), Captions(f));
            var ic = new ItemContainer { Name = "ic" };
            ic.SubItems.Add(new ButtonItem { Name = "b", Text = "B" });
            lang.Translate(ic);
            lang.Translate(ic.SubItems[0], f);
            Assert.Equal("B", ic.SubItems[0].Text);
        }

        /// <summary>
        /// Counts the handlers on a control's DoubleClick event by reading the protected
        /// Component.Events list through reflection. A control with no handler gives 0, and Single
        /// throws unless exactly one of the two field names exists.
        /// </summary>
        static int DoubleClickHandlers(Control c)
        {
            // The key of Control's DoubleClick event in its event list (EventDoubleClick, under Mono DoubleClickEvent).
            object key = typeof(Control).GetFields(BindingFlags.NonPublic | BindingFlags.Static)
                .Single(fi => fi.Name == "EventDoubleClick" || fi.Name == "DoubleClickEvent").GetValue(null);
            var events = (EventHandlerList)typeof(Component).GetProperty("Events", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(c);
            return events[key] == null ? 0 : events[key].GetInvocationList().Length;
        }

        [Fact]
        public void ClickEditAttachesTheEditPromptOnceToEachControl()
        {
            var lang = Load("");
            lang.ClickEdit = true;
            var f = MakeForm();
            Control c(string n) { return f.Controls.Find(n, true)[0]; }
            c("exp").Controls.Add(new Label { Name = "expLbl" });
            // Translating twice must still leave one DoubleClick handler on each control checked,
            // so a second pass must not attach the prompt again.
            lang.Translate(f);
            lang.Translate(f);
            Assert.Equal(new[] { 1, 1, 1, 1, 1 }, new[] { f, c("grp"), c("lbl"), c("btn"), c("exp") }.Select(DoubleClickHandlers));
        }

        [Fact]
        public void StringTableGetTextGivesTheDefaultForAMissingId()
        {
            // The static GetText searches the array from GetTexts: ok matches Ok without case, and
            // a missing id gives the default.
            var table = Load("[" + TextSection + "]\nOk=Gut\n").GetTexts();
            Assert.Equal("Gut", CLanguage.GetText("ok", "x", table));
            Assert.Equal("Fehlt", CLanguage.GetText("Missing", "Fehlt", table));
        }
    }
}
