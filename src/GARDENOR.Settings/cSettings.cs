/*
 * Maps named settings to values in an ini file, and loads and saves the text, checked state or
 * font of WinForms and DotNetBar controls through those values. Each Read* and Write* call
 * switches on the chosen settings type and, for Ini, creates a new cIni on the current path, so no
 * file state is kept between calls. For any other type, writes do nothing and reads return the
 * caller's default. The LoadSetting, SaveSetting, LoadCaption and SaveCaption families test the
 * runtime type of the control to choose which property to read or write, and the caption methods
 * fall back to the setting methods for types they do not handle.
 */
using System;
using System.Collections;
using System.Drawing;
using System.Windows.Forms;
using Microsoft.VisualBasic.CompilerServices;

namespace GARDENOR
{
    // System types which can be selected for saving/loading settings
    // The settings only have a literal mapping to an ini file
    public class cSettings
    {
        // Settings file
        private string mPath;
        // Type of settings
        private SettingsType mType = SettingsType.Ini;
        /// <summary>
        /// Read only by ReadString, which copies it onto its cIni; the other read and write paths
        /// do not pass it on.
        /// </summary>
        private bool _unicode;

        // Types of settings
        public enum SettingsType
        {
            // INI files
            Ini = 0,
            // Windows registry
            Registry = 1,
            // XML files
            Xml = 2,
            // Database
            DB = 3
        }

        /// <summary>
        /// A null or empty path is replaced with a fixed literal, so mPath is never null after
        /// construction unless Path is later set to null.
        /// </summary>
        public cSettings(string sPath = "")
        {
            // Empty path -> init with default value
            if (string.IsNullOrEmpty(sPath))
            {
                // The literal is used as given and is passed to cIni like any other path.
                mPath = "1234";
            }
            else
            {
                mPath = sPath;
            }
        }

        // @ Use unicode (WritePrivateProfileStringW, GetPrivateProfileStringW)
        public bool Unicode
        {
            get
            {
                return _unicode;
            }

            set
            {
                _unicode = value;
            }
        }

        // Set type of settings as in the Enum above
        public SettingsType SetType
        {
            // Changing the type takes effect on the next read or write, because each call switches
            // on mType afresh.
            get
            {
                return mType;
            }

            set
            {
                mType = value;
            }
        }

        // Settings path
        public string Path
        {
            // Each read or write builds its cIni from this value at call time, so a new path
            // applies to all later calls with no reload step.
            get
            {
                return mPath;
            }

            set
            {
                mPath = value;
            }
        }

        // Write a string
        public bool WriteString(string sSection, string sParameter, string sValue)
        {
            // Only Ini is handled; for Registry, Xml or DB the switch falls through and nothing is
            // written.
            switch (mType)
            {
                case SettingsType.Ini:
                    {
                        var ini = new cIni(mPath);
                        ini.WriteString(sSection, sParameter, sValue);
                        break;
                    }
            }

            // Returns true on every path, including the types for which nothing was written.
            return true;
        }

        // Write an integer
        public bool WriteInteger(string sSection, string sParameter, int iValue)
        {
            switch (mType)
            {
                case SettingsType.Ini:
                    {
                        var ini = new cIni(mPath);
                        ini.WriteInteger(sSection, sParameter, iValue);
                        break;
                    }
            }

            return true;
        }

        // Write a bool
        public bool WriteBool(string sSection, string sParameter, bool bValue)
        {
            switch (mType)
            {
                case SettingsType.Ini:
                    {
                        var ini = new cIni(mPath);
                        ini.WriteBoolean(sSection, sParameter, bValue);
                        break;
                    }
            }

            return true;
        }

        // Read a string
        public string ReadString(string sSection, string sParameter, string sDefault = "")
        {
            switch (mType)
            {
                case SettingsType.Ini:
                    {
                        // A new cIni is made on each call, so Unicode must be copied onto it here
                        // or the read would ignore the flag.
                        var ini = new cIni(mPath);
                        ini.Unicode = Unicode;
                        return ini.GetString(sSection, sParameter, sDefault);
                    }

                // For any non-Ini type the caller's default comes back unchanged, so reads behave
                // as if every key were missing.
                default:
                    {
                        return sDefault;
                    }
            }
        }

        // Read an integer
        public int ReadInteger(string sSection, string sParameter, int iDefault = 0)
        {
            switch (mType)
            {
                case SettingsType.Ini:
                    {
                        var ini = new cIni(mPath);
                        return ini.GetInteger(sSection, sParameter, iDefault);
                    }

                default:
                    {
                        return iDefault;
                    }
            }
        }

        // Read a bool
        public bool ReadBool(string sSection, string sParameter, bool bDefault = false)
        {
            switch (mType)
            {
                case SettingsType.Ini:
                    {
                        var ini = new cIni(mPath);
                        // A bool is read as an integer where any nonzero value means true: a
                        // stored 1 or -1 gives true, and 0 gives false. A true default is passed
                        // as -1 and a false one as 0, so if GetInteger falls back to the default,
                        // the result is the default again.
                        return ini.GetInteger(sSection, sParameter, bDefault ? -1 : 0) != 0;
                    }

                default:
                    {
                        return bDefault;
                    }
            }
        }

        // Read a section
        public string[,] ReadSection(string sSection)
        {
            // Unlike the Read* methods, this does not check mType; it always reads the ini file at
            // mPath.
            var ini = new cIni(mPath);
            return ini.GetSection(sSection);
        }

        // Read sections
        public string[] ReadSections()
        {
            var ini = new cIni(mPath);
            // Copies whatever GetSections returns into a typed string array via ArrayList.ToArray,
            // which throws InvalidCastException if any element is not a string; mType is not
            // checked here.
            return (string[])new ArrayList(ini.GetSections()).ToArray(typeof(string));
        }

        // Read general setting
        public string Setting(string sSetting, string sDefault)
        {
            // Shortcut for the General section; because the default is a string, C# chooses this
            // overload over the bool one.
            return ReadString("General", sSetting, sDefault);
        }

        // Read general setting
        public bool Setting(string sSetting, bool bDefault)
        {
            return ReadBool("General", sSetting, bDefault);
        }

        // Load a setting from the ini file into a control
        public bool LoadSetting(string sSetting, object oControl, string sSection, bool bDefault)
        {
            // Bool-default variant: only CheckBox, CheckBoxX and RadioButton are set, and any
            // other control is left unchanged. An exception thrown while reading or assigning is
            // caught and ignored.
            try
            {
                // We check (in order) vor VB6-like values, .NET-like values
                switch (oControl)
                {
                    // Checkbox
                    case CheckBox:
                        {
                            ((CheckBox)oControl).Checked = ReadBool(sSection, sSetting, bDefault);
                            break;
                        }

                    // CheckBoxX does not derive from the WinForms CheckBox, so it needs its own
                    // case.
                    case DevComponents.DotNetBar.Controls.CheckBoxX:
                        {
                            ((DevComponents.DotNetBar.Controls.CheckBoxX)oControl).Checked = ReadBool(sSection, sSetting, bDefault);
                            break;
                        }

                    // RadioButton
                    case RadioButton:
                        {
                            ((RadioButton)oControl).Checked = ReadBool(sSection, sSetting, bDefault);
                            break;
                        }
                }
            }
            catch (Exception)
            {
            }

            // Every path returns false, whether or not a control was set.
            return false;
        }

        // Load a setting from the ini file into a control (Section = General, no default)
        public bool LoadSetting(string sSetting, object oControl)
        {
            // Both trailing arguments are strings, so this resolves to the string-default
            // overload. An empty default becomes "0" (unchecked) for check boxes and radio
            // buttons, and an empty text elsewhere.
            return LoadSetting(sSetting, oControl, "General", "");
        }

        // Load a setting from the ini file into a control (Section = General)
        public bool LoadSetting(string sSetting, object oControl, string sDefault)
        {
            return LoadSetting(sSetting, oControl, "General", sDefault);
        }


        // Load a setting from the ini file into a control (Section = General, Default as bool)
        public bool LoadSetting(string sSetting, object oControl, bool bDefault)
        {
            // A bool default selects the overload that handles only check boxes and radio buttons,
            // so passing a Form or TextBox here loads nothing.
            return LoadSetting(sSetting, oControl, "General", bDefault);
        }

        // Load a setting from the ini file into a control
        public bool LoadSetting(string sSetting, object oControl, string sSection, string sDefault)
        {
            // Arrays of controls are rejected before the type switch, and the method returns
            // false.
            if (oControl is Array)
            {
                return false;
            }

            // Any exception, such as an unparsable default or a failed font creation, is swallowed
            // and leaves the control as it was.
            try
            {
                // We check (in order) vor VB6-like values, .NET-like values
                switch (oControl)
                {
                    // @ Form (title)
                    case Form:
                        {
                            ((Form)oControl).Text = ReadString(sSection, sSetting, sDefault);
                            break;
                        }

                    // @ ToolStripMenuItem (checked)
                    case ToolStripMenuItem:
                        {
                            ((ToolStripMenuItem)oControl).Checked = ReadBool(sSection, sSetting, false);
                            break;
                        }

                    // @ Button (caption)
                    case Button:
                        {
                            ((Button)oControl).Text = ReadString(sSection, sSetting, sDefault);
                            break;
                        }

                    // @ Label (caption)
                    case Label:
                        {
                            ((Label)oControl).Text = ReadString(sSection, sSetting, sDefault);
                            break;
                        }

                    // @ TextBox (caption)
                    case TextBox:
                        {
                            ((TextBox)oControl).Text = ReadString(sSection, sSetting, sDefault);
                            break;
                        }

                    // Checkbox
                    case CheckBox:
                        {
                            // Conversions.ToBoolean throws on an empty string, so an empty default
                            // is replaced with "0", which converts to false. Numeric strings
                            // convert as nonzero = true, and "True"/"False" parse directly; any
                            // other text throws and is caught below.
                            if (string.IsNullOrEmpty(sDefault))
                            {
                                sDefault = "0";
                            }

                            ((CheckBox)oControl).Checked = ReadBool(sSection, sSetting, Conversions.ToBoolean(sDefault));
                            break;
                        }

                    // RadioButton
                    case RadioButton:
                        {
                            if (string.IsNullOrEmpty(sDefault))
                            {
                                sDefault = "0";
                            }

                            ((RadioButton)oControl).Checked = ReadBool(sSection, sSetting, Conversions.ToBoolean(sDefault));
                            break;
                        }

                    // @ ComboBox (text)
                    case ComboBox:
                        {
                            // The stored text is first matched against the items, ignoring case.
                            // Only when no item matches is it written into the editable text,
                            // which reads the same key a second time.
                            string sValue = ReadString(sSection, sSetting, sDefault);
                            var mCB = (ComboBox)oControl;
                            if (cSettings.SelectInCombo(ref mCB, sValue))
                                break;
                            ((ComboBox)oControl).Text = ReadString(sSection, sSetting, sDefault);
                            // ToolStripMenuItem ignores sDefault and always defaults to unchecked.
                            break;
                        }

                    // @ FontDialog
                    case FontDialog:
                        {
                            // A font is kept under two keys derived from the setting name, for
                            // example "Font.Name" and "Font.Size", with Arial at size 7 as the
                            // default when they are missing.
                            string fontName = ReadString(sSection, sSetting + ".Name", "Arial");
                            // The size is stored as a whole number, so a fractional point size
                            // saved earlier comes back rounded.
                            int fontSize = ReadInteger(sSection, sSetting + ".Size", 7);
                            ((FontDialog)oControl).Font = new Font(fontName, fontSize);
                            break;
                        }
                }
            }
            catch (Exception)
            {
            }

            // Every path returns false, even when the control was set.
            return false;
        }

        // Save a setting from a control to the ini file
        public bool SaveSetting(string sSetting, object oControl, string sSection = "General")
        {
            // Type tests run in order and the first match wins. Arrays and any unlisted type fall
            // through without a write, and each write goes through WriteString, WriteBool or
            // WriteInteger, so nothing is saved unless mType is Ini.
            if (oControl is Array)
            {
                // Arrays are skipped
            }
            // @ Form (title)
            else if (oControl is Form)
            {
                WriteString(sSection, sSetting, ((Form)oControl).Text);
            }
            // @ ToolStripMenuItem (checked)
            else if (oControl is ToolStripMenuItem)
            {
                WriteBool(sSection, sSetting, ((ToolStripMenuItem)oControl).Checked);
            }
            // @ Button (caption)
            else if (oControl is Button)
            {
                WriteString(sSection, sSetting, ((Button)oControl).Text);
            }
            // @ Label (caption)
            else if (oControl is Label)
            {
                WriteString(sSection, sSetting, ((Label)oControl).Text);
            }
            // @ TextBox (caption)
            else if (oControl is TextBox)
            {
                WriteString(sSection, sSetting, ((TextBox)oControl).Text);
            }
            // @ ComboBox (text)
            else if (oControl is ComboBox)
            {
                WriteString(sSection, sSetting, ((ComboBox)oControl).Text);
            }
            // Checkbox
            else if (oControl is CheckBox)
            {
                WriteBool(sSection, sSetting, ((CheckBox)oControl).Checked);
            }
            else if (oControl is DevComponents.DotNetBar.Controls.CheckBoxX)
            {
                WriteBool(sSection, sSetting, ((DevComponents.DotNetBar.Controls.CheckBoxX)oControl).Checked);
            }
            // RadioButton
            else if (oControl is RadioButton)
            {
                WriteBool(sSection, sSetting, ((RadioButton)oControl).Checked);
            }
            // FontDialog
            else if (oControl is FontDialog)
            {
                WriteString(sSection, sSetting + ".Name", ((FontDialog)oControl).Font.Name);
                // Math.Round uses banker's rounding here: 10.5 is saved as 10 and 11.5 as 12,
                // matching the integer read back in LoadSetting.
                WriteInteger(sSection, sSetting + ".Size", (int)Math.Round(((FontDialog)oControl).Font.Size));
            }

            // Returns false on every path, whether or not a value was written.
            return false;
        }

        // Load a caption from the ini file into a control
        public bool LoadCaption(string sSetting, object oControl, string sSection = "General", string sDefault = "")
        {
            // TreeView
            if (oControl is TreeView)
            {
                // TreeView is different than others - there are node items (for each subnode)
                foreach (TreeNode mNode in ((TreeView)oControl).Nodes)
                    mNode.Text = ReadString(sSection, sSetting + ".Item." + mNode.Index, mNode.Text);
            }
            // ListView
            else if (oControl is ListView)
            {
                // ListView is different than others - there are column items (for headers)
                foreach (ColumnHeader mColumn in ((ListView)oControl).Columns)
                    mColumn.Text = ReadString(sSection, sSetting + ".Header" + mColumn.Index, mColumn.Text);
            }
            // @ ComboBox (items + text)
            else if (oControl is ComboBox)
            {
                ((ComboBox)oControl).Text = ReadString(sSection, sSetting, sDefault);
                // Each existing item is replaced in place by its stored text under keys such as
                // "Name.Item.0" and "Name.Item.1". The current item text is the default, so
                // missing keys leave an item unchanged, and the item count is never changed.
                int Lim = ((ComboBox)oControl).Items.Count - 1;
                for (int i = 0; i <= Lim; i++)
                    ((ComboBox)oControl).Items[i] = ReadString(sSection, sSetting + ".Item." + i, ((ComboBox)oControl).Items[i].ToString());
            }
            // UI (items)
            else
            {
                // UI
                switch (oControl)
                {
                    // @ ToolStripItem (text)
                    case ToolStripItem:
                        {
                            ((ToolStripItem)oControl).Text = ReadString(sSection, sSetting, sDefault);
                            break;
                        }

                    // GroupBox (caption)
                    case GroupBox:
                        {
                            ((GroupBox)oControl).Text = ReadString(sSection, sSetting, sDefault);
                            break;
                        }

                    // Checkbox (caption)
                    case CheckBox:
                        {
                            ((CheckBox)oControl).Text = ReadString(sSection, sSetting, sDefault);
                            break;
                        }

                    // RadioButton (caption)
                    case RadioButton:
                        {
                            ((RadioButton)oControl).Text = ReadString(sSection, sSetting, sDefault);
                            break;
                        }

                    // Panel (caption)
                    case Panel:
                        {
                            ((Panel)oControl).Text = ReadString(sSection, sSetting, sDefault);
                            break;
                        }

                    // Types without a caption case here, such as Form, Button, Label, TextBox and
                    // FontDialog, go to the string-default LoadSetting. There a TextBox gets its
                    // Text and a FontDialog its font, so "caption" covers values as well as
                    // labels.
                    default:
                        {
                            // Otherwise, let the variant version do the job
                            LoadSetting(sSetting, oControl, sSection, sDefault);
                            break;
                        }
                }
            }

            // Returns false on every path.
            return false;
        }

        // Load a caption from the ini file into a control, DotNetBar items and panels included
        public bool LoadCaptionEx(string sSetting, object oControl, string sSection, string sDefault)
        {
            // DotNetBar types are tested first; anything else falls back to LoadCaption, then
            // possibly to LoadSetting, so one call covers every type either of them handles.
            switch (oControl)
            {
                // @ BaseItem (text)
                case DevComponents.DotNetBar.BaseItem:
                    {
                        ((DevComponents.DotNetBar.BaseItem)oControl).Text = ReadString(sSection, sSetting, sDefault);
                        break;
                    }

                // @ ExpandablePanel (title)
                case DevComponents.DotNetBar.ExpandablePanel:
                    {
                        ((DevComponents.DotNetBar.ExpandablePanel)oControl).TitleText = ReadString(sSection, sSetting, sDefault);
                        break;
                    }

                // @ TabControlPanel (tab text)
                case DevComponents.DotNetBar.TabControlPanel:
                    {
                        ((DevComponents.DotNetBar.TabControlPanel)oControl).TabItem.Text = ReadString(sSection, sSetting, sDefault);
                        break;
                    }

                // @ SuperTabControlPanel (tab text)
                case DevComponents.DotNetBar.SuperTabControlPanel:
                    {
                        ((DevComponents.DotNetBar.SuperTabControlPanel)oControl).TabItem.Text = ReadString(sSection, sSetting, sDefault);
                        break;
                    }

                // For a CheckBox, LoadCaption sets its Text, not its Checked state.
                default:
                    {
                        LoadCaption(sSetting, oControl, sSection, sDefault);
                        break;
                    }
            }

            return false;
        }

        // Save a caption from a control to the ini file (the mirror of LoadCaptionEx)
        public bool SaveCaption(string sSetting, object oControl, string sSection)
        {
            // @ BaseItem (text)
            if (oControl is DevComponents.DotNetBar.BaseItem)
            {
                WriteString(sSection, sSetting, ((DevComponents.DotNetBar.BaseItem)oControl).Text);
            }
            // @ ExpandablePanel (title)
            else if (oControl is DevComponents.DotNetBar.ExpandablePanel)
            {
                WriteString(sSection, sSetting, ((DevComponents.DotNetBar.ExpandablePanel)oControl).TitleText);
            }
            // @ TabControlPanel (tab text)
            else if (oControl is DevComponents.DotNetBar.TabControlPanel)
            {
                WriteString(sSection, sSetting, ((DevComponents.DotNetBar.TabControlPanel)oControl).TabItem.Text);
            }
            // @ SuperTabControlPanel (tab text)
            else if (oControl is DevComponents.DotNetBar.SuperTabControlPanel)
            {
                WriteString(sSection, sSetting, ((DevComponents.DotNetBar.SuperTabControlPanel)oControl).TabItem.Text);
            }
            // TreeView (node items)
            else if (oControl is TreeView)
            {
                // Only the TreeView's root nodes are written, one key per node index, for example
                // "Tree.Item.0"; child nodes are not saved.
                foreach (TreeNode mNode in ((TreeView)oControl).Nodes)
                    WriteString(sSection, sSetting + ".Item." + mNode.Index, mNode.Text);
            }
            // ListView (column headers)
            else if (oControl is ListView)
            {
                // Header keys have no dot before the index ("List.Header0"), which is the same
                // format LoadCaption reads back.
                foreach (ColumnHeader mColumn in ((ListView)oControl).Columns)
                    WriteString(sSection, sSetting + ".Header" + mColumn.Index, mColumn.Text);
            }
            // @ ComboBox (items + text)
            else if (oControl is ComboBox)
            {
                WriteString(sSection, sSetting, ((ComboBox)oControl).Text);
                // Item keys are numbered from 0 in the current item order; LoadCaption reapplies
                // them by index, so reordering items between a save and a load puts texts on the
                // wrong items.
                for (int i = 0; i < ((ComboBox)oControl).Items.Count; i++)
                    WriteString(sSection, sSetting + ".Item." + i, ((ComboBox)oControl).Items[i].ToString());
            }
            // @ ToolStripItem, GroupBox, CheckBox, RadioButton, Panel (caption)
            else if (oControl is ToolStripItem)
            {
                WriteString(sSection, sSetting, ((ToolStripItem)oControl).Text);
            }
            else if (oControl is GroupBox || oControl is CheckBox || oControl is RadioButton || oControl is Panel)
            {
                // Unlike SaveSetting, a CheckBox or RadioButton is saved here by its caption text,
                // not its checked state.
                WriteString(sSection, sSetting, ((Control)oControl).Text);
            }
            // Otherwise, let the variant version do the job
            else
            {
                // The remaining types are saved by SaveSetting, so a Form, Button, Label or
                // TextBox saves its Text, a FontDialog its font, and an unhandled type nothing.
                SaveSetting(sSetting, oControl, sSection);
            }

            return false;
        }

        /// <summary>
        /// Selects the first item whose ToString text equals s when both are upper-cased, so "abc"
        /// matches an item "ABC". Returns true after selecting, or false with the selection
        /// unchanged when nothing matches.
        /// </summary>
        public static bool SelectInCombo(ref ComboBox c, string s)
        {
            foreach (object Item in c.Items)
            {
                // A null s, or an item whose ToString returns null, throws NullReferenceException;
                // in LoadSetting that is caught and the combo box is left unchanged.
                if (Item.ToString().ToUpper() == s.ToUpper())
                {
                    // Setting SelectedItem can raise the combo box's selection-change events
                    // before this method returns.
                    c.SelectedItem = Item;
                    return true; // The item was found; select it and get out.
                }
            }
            return false; // No match
        }
    }
}
