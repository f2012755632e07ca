/*
 * Applies localized captions to Windows Forms and DotNetBar user interfaces, and writes the
 * current captions back out as templates, using the single cSettings object held in cs as the text
 * store. LanguageFile must run first; until then the Translate calls change no captions and
 * GetText falls back to its defaults. The Translate overloads recurse from a form or control
 * through child controls, tool strips, menus, ribbons, bars and their items, passing the outermost
 * root down so every caption is looked up under root.Name with the current text as default.
 * MakeTemplate mirrors that walk with SaveCaption and WriteString, and TranslateTooltips reads and
 * rewrites DotNetBar super tooltip texts. Static helpers scramble text with a CRC-derived XOR key,
 * search a plain two-column string table and list language files for a combo box.
 */
using System;
using System.Text;
using System.Windows.Forms;
using System.IO;
using System.Reflection;

using DevComponents.DotNetBar;

namespace GARDENOR.cLanguage
{
    public class CLanguage
    {
        /// <summary>
        /// Set only by LanguageFile, which replaces it on each call; nothing in this class sets it
        /// back to null, so once a language is loaded it stays non-null.
        /// </summary>
        cSettings cs;
        /// <summary>
        /// Kept apart from cs so that a Unicode choice made before LanguageFile is copied onto the
        /// cSettings object that LanguageFile creates next.
        /// </summary>
        bool bUnicode = false;
        /// <summary>
        /// When true, Translate(Control, Control) hooks DoubleClickHandler onto the controls it
        /// captions, so a user can retype a caption at run time and have it written back under the
        /// same section and key.
        /// </summary>
        public bool ClickEdit = false;
        public bool AddIfMissing = false;
				
        public CLanguage()
        {
        }

        /// <summary>
        /// Reads cs.Path without a null check, so LanguageFile must have run first; GetLanguageFile
        /// returns null instead in that case.
        /// </summary>
        public string Language
        {
            get
            {
                return cs.Path;
            }
        }
        /// <summary>
        /// Setting this stores the flag and, if a language is already loaded, pushes it to the
        /// current cSettings object, so it works whether it is set before or after LanguageFile.
        /// </summary>
        public bool Unicode
        {
          get 
          { 
            return bUnicode; 
          }
          set 
          {
            bUnicode = value;
            if (cs != null) cs.Unicode = bUnicode;
          }
        }

        /// <summary>
        /// This determines whether a language has been loaded;
        /// </summary>
        public bool Loaded
        {
            get { return cs != null && !String.IsNullOrEmpty(cs.Path); }
        }
        /// <summary>
        /// Builds a fresh cSettings for the given file name and carries over the current Unicode
        /// flag; any earlier language object is dropped. The result is always true.
        /// </summary>
        public bool LanguageFile(string sFilename)
        {

            cs = new cSettings(sFilename);
            cs.Unicode = this.bUnicode;
            return true;
        }
        public string GetLanguageFile()
        {
            if (cs == null) return null;
            return cs.Path;
        }
        /// <summary>
        /// Reads the section named by a.y(-1146514524), the same default section that
        /// SetText(identifier, value) and the short GetText overloads use.
        /// </summary>
        public string[,] GetTexts()
        {
          return GetTexts(a.y(-1146514524));
        }
        /// <summary>
        /// Returns null when no language is loaded; otherwise returns what cs.ReadSection gives, a
        /// table the static GetText(identifier, default, table) can search.
        /// </summary>
        public string[,] GetTexts(string sSection)
        {
            if (cs == null) return null;
            return cs.ReadSection(sSection);
        }
        /// <summary>
        /// Walks a tool strip item collection depth first. Each ToolStripMenuItem or other
        /// ToolStripDropDownItem has its caption looked up by its name under root.Name, with its
        /// current Text as default, and its drop-down items are walked the same way. Separators and
        /// plain buttons are skipped because they are not drop-down items.
        /// </summary>
        public bool Translate(ToolStripItemCollection obj, Control root)
        {
            foreach (object o in obj)
            {
                // The exact-type test lets subclasses of ToolStripMenuItem fall through to the
                // ToolStripDropDownItem branch below, which does the same work.
                if (o.GetType() == typeof(ToolStripMenuItem))
                {
                    ToolStripMenuItem t = (ToolStripMenuItem)o;
                    if (cs != null) cs.LoadCaptionEx(t.Name, t, root.Name, t.Text);
                    if (t.HasDropDownItems)
                        Translate(t.DropDownItems, root);
                }
                else if (o is ToolStripDropDownItem)
                {
                    ToolStripDropDownItem t = (ToolStripDropDownItem)o;
                    if (cs != null) cs.LoadCaptionEx(t.Name, t, root.Name, t.Text);
                    if (t.HasDropDownItems)
                        Translate(t.DropDownItems, root);
                }
            }
            return true;
        }
        /// <summary>
        /// Captions the form with its own name as both key and section. It then finds context menu
        /// strips by reflection, since a ContextMenuStrip is not in the form's Controls collection
        /// and is reached only through the field that holds it. Finally it calls Translate(Control,
        /// Control) with the form as root; overload resolution picks that over the Object overload
        /// because Form is a Control.
        /// </summary>
        public bool Translate(Form obj)
        {
          if (cs != null) cs.LoadCaptionEx(obj.Name, obj, obj.Name, obj.Text);
          Type type = obj.GetType();
          // GetFields does not return private fields declared on a base form class, so only menus
          // held in fields of the concrete form type are found.
          FieldInfo[] fields = type.GetFields(BindingFlags.NonPublic | BindingFlags.Instance);
          foreach (FieldInfo field in fields)
          {
            string strType = field.FieldType.Name;
            // The field type's short name is compared with the string from a.y(-1146514512), and
            // the value is then cast to ContextMenuStrip, so the two must name the same type.
            if (strType != null && strType == a.y(-1146514512))
            {
                ContextMenuStrip cms = (ContextMenuStrip)field.GetValue(obj);
                // The items go through the ToolStripItemCollection overload, so their keys sit
                // under the form's name alongside the rest of the form.
                Translate(cms.Items, obj);
            }
          }
          return Translate(obj, obj);
        }
        /// <summary>
        /// Handles the legacy menu types. A ContextMenu has its items walked and is then captioned
        /// with its Name as the default. A Menu.MenuItemCollection has each MenuItem passed to
        /// Translate(MenuItem, Control). Any other object is ignored, and the method returns true.
        /// </summary>
        public bool Translate(Object obj, Control root)
        {
            if (obj.GetType() == typeof(ContextMenu))
            {
                ContextMenu cm = (ContextMenu)obj;
                // cm.MenuItems is a Menu.MenuItemCollection, so this call comes back into this
                // same overload and takes the second branch.
                Translate(cm.MenuItems, root);
                if (cs != null) cs.LoadCaptionEx(cm.Name, obj, root.Name, cm.Name);
            }
            if (obj.GetType() == typeof(Menu.MenuItemCollection))
            {
                foreach (MenuItem mi in (Menu.MenuItemCollection)obj)
                    Translate(mi, root);
            }
            return true;
        }
        /// <summary>
        /// Does the same as the ContextMenu branch of the Object overload. The exact-type test
        /// leaves a subclass of ContextMenu untouched.
        /// </summary>
        public bool Translate(ContextMenu obj, Control root)
        {
            if (obj.GetType() == typeof(ContextMenu))
            {
                Translate(obj.MenuItems, root);
                if (cs != null) cs.LoadCaptionEx(obj.Name, obj, root.Name, obj.Name);
            }
            return true;
        }
        /// <summary>
        /// Captions only top-level items whose exact type is ToolStripMenuItem. Their drop-down
        /// items go through the collection overload, which also handles other drop-down item types
        /// below the top level.
        /// </summary>
        public bool Translate(ContextMenuStrip obj, Control root)
        {
            foreach (ToolStripItem tsi in obj.Items)
            {
                if (tsi.GetType() == typeof(ToolStripMenuItem))
                {
                    ToolStripMenuItem tsmi = (ToolStripMenuItem)tsi;
                    if (cs != null) cs.LoadCaptionEx(tsi.Name, tsi, root.Name, tsi.Text);
                    Translate(tsmi.DropDownItems, root);
                }
            }
            return true;
        }
        /// <summary>
        /// Captions one legacy MenuItem with its Name as the default text; this overload does not
        /// walk the item's own child MenuItems.
        /// </summary>
        public bool Translate(MenuItem obj, Control root)
        {
            if (obj.GetType() == typeof(MenuItem))
            {
                if (cs != null) cs.LoadCaptionEx(obj.Name, obj, root.Name, obj.Name);
            }
            return true;
        }
        /// <summary>
        /// Uses the control as its own root, so its Name becomes the section for every caption
        /// beneath it.
        /// </summary>
        public bool Translate(Control obj)
        {
            return Translate(obj, obj);
        }
        /// <summary>
        /// The foreach casts every entry in SubItems to ButtonItem, so any other item type in the
        /// container raises InvalidCastException. Each button is keyed under the container's own
        /// name, not under a form's name.
        /// </summary>
        public bool Translate(ItemContainer obj)
        {
            foreach (ButtonItem bi in obj.SubItems)
            {
                Translate(bi, obj);
            }
            return true;
        }
        public bool Translate(ButtonItem control, ItemContainer root)
        {
            if (cs != null) cs.LoadCaptionEx(control.Name, control, root.Name, control.Text);
            return true;
        }
        /// <summary>
        /// This is the main recursive walk. It captions obj, then, for each direct child, captions
        /// it, recurses into children that contain controls, and adds type-specific handling for
        /// tab panels, tool strips, menu strips, ribbon bars, bars, ribbon controls and DotNetBar
        /// tab controls. Because root is passed down unchanged, every key lands in one section
        /// named after the outermost control. A nested control is captioned twice, once as a child
        /// here and once as obj in the recursive call, both times with the same key and section.
        /// </summary>
        public bool Translate(Control obj, Control root)
        {
            // Without a loaded language, nothing is captioned and no double-click handlers are
            // attached.
            if (cs == null) return true;
            // Exact type checks choose the default text: the panel title for ExpandablePanel, the
            // tab item's text for the two tab panel types, and Text for everything else.
            if (obj.GetType() == typeof(ExpandablePanel))
            {
                cs.LoadCaptionEx(obj.Name, obj, root.Name, ((ExpandablePanel)obj).TitleText);
                if (ClickEdit)
                    AttachDoubleClick(obj);
            }
            else if (obj.GetType() == typeof(TabControlPanel))
            {
                cs.LoadCaptionEx(obj.Name, obj, root.Name, ((TabControlPanel)obj).TabItem.Text);
            }
            else if (obj.GetType() == typeof(SuperTabControlPanel))
            {
                cs.LoadCaptionEx(obj.Name, obj, root.Name, ((SuperTabControlPanel)obj).TabItem.Text);
            }
            else
            {
                cs.LoadCaptionEx(obj.Name, obj, root.Name, obj.Text);
                if (ClickEdit)
                    AttachDoubleClick(obj);
            }
            foreach (Control c in obj.Controls)
            {
                if (cs != null)
                {
                    if (c.GetType() == typeof(ExpandablePanel))
                    {
                        cs.LoadCaptionEx(c.Name, c, root.Name, ((ExpandablePanel)c).TitleText);
                    }
                    else if (c.GetType() == typeof(TabControlPanel))
                    {
                        cs.LoadCaptionEx(c.Name, c, root.Name, ((TabControlPanel)c).TabItem.Text);
                    }
                    else if (c.GetType() == typeof(SuperTabControlPanel))
                    {
                        cs.LoadCaptionEx(c.Name, c, root.Name, ((SuperTabControlPanel)c).TabItem.Text);
                    }
                    else
                    {
                        cs.LoadCaptionEx(c.Name, c, root.Name, c.Text);
                        if (ClickEdit)
                            AttachDoubleClick(c);
                    }
                }
              // Recursion only descends into controls that have children, and it keeps the same
              // root, so deeply nested layouts still key under the outermost name.
              if ((c.HasChildren) && (c != obj))
                {
                    Translate(c, root);
                    if (ClickEdit)
                        AttachDoubleClick(c);
                }
                // Tab panels also have their tab item passed through Translate with the same root,
                // after the panel's own caption above.
                if (c.GetType() == typeof(TabControlPanel))
                {
                    Translate(((TabControlPanel)c).TabItem, root);
                }
                if (c.GetType() == typeof(SuperTabControlPanel))
                {
                    Translate(((SuperTabControlPanel)c).TabItem, root);
                }
                // This compares the exact type, so MenuStrip, StatusStrip and other ToolStrip
                // subclasses skip this branch; MenuStrip has its own branch below. Only top-level
                // items are captioned.
                if (c.GetType() == typeof(ToolStrip))
                {
                    ToolStrip ts = (ToolStrip)c;
                    foreach (ToolStripItem tsi in ts.Items)
                    {
                        if (cs != null)
                        {
                            cs.LoadCaptionEx(tsi.Name, tsi, root.Name, tsi.Text);
                            // The tooltip key is the item name plus the suffix from
                            // a.y(-1146514553), with the current tooltip as default. It is the
                            // same key MakeTemplate writes tooltips under.
                            tsi.ToolTipText = cs.ReadString(root.Name, tsi.Name + a.y(-1146514553), tsi.ToolTipText);
                        }

                    }
                }
                // Top-level items are captioned here, and the drop-down trees of ToolStripMenuItem
                // entries are walked through the collection overload.
                if (c.GetType() == typeof(MenuStrip))
                {
                    MenuStrip ms = (MenuStrip)c;
                    foreach (ToolStripItem tsi in ms.Items)
                    {
                        ToolStripMenuItem tsmi = tsi as ToolStripMenuItem;
                        if (cs != null) cs.LoadCaptionEx(tsi.Name, tsi, root.Name, tsi.Text);
                        if (tsmi != null) Translate(tsmi.DropDownItems, root);
                    }
                }
                // Each item is captioned here and then passed to Translate(BaseItem, Control),
                // which captions it again under the same key and walks its sub-items and item
                // containers.
                if (c.GetType() == typeof(RibbonBar))
                {
                    cs.LoadCaptionEx(c.Name, c, root.Name, c.Text);

                    RibbonBar rb = (RibbonBar)c;
                    foreach (BaseItem bt in rb.Items)
                    {
                        if (cs != null) cs.LoadCaptionEx(bt.Name, bt, root.Name, bt.Text);
                        Translate(bt, root);
                    }
                }

                if (c.GetType() == typeof(Bar))
                {
                    // The bar itself is captioned with an empty default, and its items are then
                    // handled the same way as RibbonBar items.
                    cs.LoadCaptionEx(c.Name, c, root.Name, String.Empty);

                    Bar bar = (Bar)c;
                    foreach (BaseItem bt in bar.Items)
                    {
                        if (cs != null) cs.LoadCaptionEx(bt.Name, bt, root.Name, bt.Text);
                        Translate(bt, root);
                    }
                }

                if (c.GetType() == typeof(RibbonControl))
                {//Do Tabs
                    // The ribbon gets an empty default, and its top-level items are captioned and
                    // walked like RibbonBar items.
                    cs.LoadCaptionEx(c.Name, c, root.Name, String.Empty);
                    foreach (BaseItem bt in ((RibbonControl)c).Items)
                    {
                        if (cs != null) cs.LoadCaptionEx(bt.Name, bt, root.Name, bt.Text);
                        Translate(bt, root);
                    }

                    //Translate ribbon tooltips
                    RibbonControl ribbon = (RibbonControl)c;
                    // Each of the fifteen SystemText strings is read under root.Name from the
                    // ribbon's name plus its own suffix, with the current text as default, so the
                    // built-in ribbon and quick access toolbar labels can be localized per ribbon.
                    ribbon.SystemText.MaximizeRibbonText = cs.ReadString(root.Name, c.Name + a.y(-1146514538), ribbon.SystemText.MaximizeRibbonText);
                    ribbon.SystemText.MinimizeRibbonText = cs.ReadString(root.Name, c.Name + a.y(-1146514448), ribbon.SystemText.MinimizeRibbonText);
                    ribbon.SystemText.QatAddItemText = cs.ReadString(root.Name, c.Name + a.y(-1146514486), ribbon.SystemText.QatAddItemText);
                    ribbon.SystemText.QatCustomizeMenuLabel = cs.ReadString(root.Name, c.Name + a.y(-1146514656), ribbon.SystemText.QatCustomizeMenuLabel);
                    ribbon.SystemText.QatCustomizeText = cs.ReadString(root.Name, c.Name + a.y(-1146514627), ribbon.SystemText.QatCustomizeText);
                    ribbon.SystemText.QatDialogAddButton = cs.ReadString(root.Name, c.Name + a.y(-1146514667), ribbon.SystemText.QatDialogAddButton);
                    ribbon.SystemText.QatDialogCancelButton = cs.ReadString(root.Name, c.Name + a.y(-1146514577), ribbon.SystemText.QatDialogCancelButton);
                    ribbon.SystemText.QatDialogCaption = cs.ReadString(root.Name, c.Name + a.y(-1146514612), ribbon.SystemText.QatDialogCaption);
                    ribbon.SystemText.QatDialogCategoriesLabel = cs.ReadString(root.Name, c.Name + a.y(-1146514780), ribbon.SystemText.QatDialogCategoriesLabel);
                    ribbon.SystemText.QatDialogOkButton = cs.ReadString(root.Name, c.Name + a.y(-1146514812), ribbon.SystemText.QatDialogOkButton);
                    ribbon.SystemText.QatDialogPlacementCheckbox = cs.ReadString(root.Name, c.Name + a.y(-1146514787), ribbon.SystemText.QatDialogPlacementCheckbox);
                    ribbon.SystemText.QatDialogRemoveButton = cs.ReadString(root.Name, c.Name + a.y(-1146514689), ribbon.SystemText.QatDialogRemoveButton);
                    ribbon.SystemText.QatPlaceAboveRibbonText = cs.ReadString(root.Name, c.Name + a.y(-1146514724), ribbon.SystemText.QatPlaceAboveRibbonText);
                    ribbon.SystemText.QatPlaceBelowRibbonText = cs.ReadString(root.Name, c.Name + a.y(-1146514885), ribbon.SystemText.QatPlaceBelowRibbonText);
                    ribbon.SystemText.QatRemoveItemText = cs.ReadString(root.Name, c.Name + a.y(-1146514918), ribbon.SystemText.QatRemoveItemText);
                }

                // Each child of a DotNetBar TabControl is captioned, tab panels with their tab
                // item's text, and is then walked with the same root.
                if (c.GetType() == typeof(DevComponents.DotNetBar.TabControl))
                {
                    DevComponents.DotNetBar.TabControl tabC1 = (DevComponents.DotNetBar.TabControl)c;
                    foreach (Control c1 in tabC1.Controls)
                    {
                        if (c1.GetType() == typeof(TabControlPanel))
                        {
                            cs.LoadCaptionEx(c1.Name, c1, root.Name, ((TabControlPanel)c1).TabItem.Text);
                        }
                        else
                        {
                            if (cs != null) cs.LoadCaptionEx(c1.Name, c1, root.Name, c1.Text);
                        }
                        // Recursion runs for every child here, whether or not it has children of
                        // its own.
                        Translate(c1, root);
                    }
                }
            }

            return true;

        }
        /// <summary>
        /// Removing the handler before adding it keeps at most one subscription per control.
        /// Translate can reach a control more than once in one walk and can be run again later;
        /// removing a handler that is not subscribed does nothing.
        /// </summary>
        void AttachDoubleClick(Control c)
        {
            c.DoubleClick -= DoubleClickHandler;
            c.DoubleClick += DoubleClickHandler;
        }
        /// <summary>
        /// Lets a user retype a caption in place. The section is the name of the topmost ancestor,
        /// which matches root.Name when Translate was started from that top-level form; a control
        /// with no parent uses its own name. For example, button btnOk inside panel pnlMain on form
        /// frmMain gives section frmMain and key btnOk.
        /// </summary>
        void DoubleClickHandler(object sender, EventArgs e)
        {
            Control c = (Control)sender;
            Control cParent = c.Parent;
            string sId = c.Name;
            string sSection = String.Empty;
            if (cParent == null)
                sSection = c.Name;
            else
                do
                {
                    // Walking parents until null leaves sSection holding the outermost ancestor's
                    // name.
                    sSection = cParent.Name;
                    cParent = cParent.Parent;

                } while (cParent != null);
            if ((sSection != String.Empty) && (c != null))
            {
                // The prompt is built from two strings placed around the control name. The dialog
                // title is the name, and the current Text is preset in the box.
                String s = Microsoft.VisualBasic.Interaction.InputBox(a.y(-1146514829) + c.Name + a.y(-1146514867),
                    c.Name,
                    c.Text, -1, -1);

                // InputBox returns an empty string when cancelled, so cancelling or clearing the
                // box leaves both the caption and the stored value unchanged.
                if (s != String.Empty)
                {
                    c.Text = s;
                    // cs is non-null here: handlers are attached only by Translate(Control,
                    // Control) after its null check, and nothing in this class resets cs.
                    cs.WriteString(sSection, sId, s);
                }
            }


        }
        /// <summary>
        /// Captions the item itself, then walks its SubItems. An ItemContainer is captioned with an
        /// empty default, and its children are captioned and recursed. The continue then skips the
        /// generic recursion, so the generic path does not walk the container's children a second
        /// time.
        /// </summary>
        public bool Translate(BaseItem obj, Control root)
        {
          if (cs == null) return true;
          cs.LoadCaptionEx(obj.Name, obj, root.Name, obj.Text);
            foreach (BaseItem sbi in obj.SubItems)
            {
                if (sbi.GetType() == typeof(ItemContainer))
                {
                    ItemContainer ic = (ItemContainer)sbi;
                    cs.LoadCaptionEx(ic.Name, ic, root.Name, String.Empty);
                    foreach (BaseItem bt in ic.SubItems)
                    {
                        if (cs != null) cs.LoadCaptionEx(bt.Name, bt, root.Name, bt.Text);
                        Translate(bt, root);
                    }
                    continue;
                }
                Translate(sbi, root);

            } return true;
        }
        /// <summary>
        /// This is the template counterpart of Translate(ToolStripItemCollection, Control).
        /// SaveCaption stores each drop-down item's caption under root.Name, and ToolStripMenuItem
        /// entries also get their tooltip written under the name plus the a.y(-1146514553) suffix.
        /// </summary>
        public bool MakeTemplate(ToolStripItemCollection obj, Control root)
        {
            foreach (object o in obj)
            {
                if (o.GetType() == typeof(ToolStripMenuItem))
                {
                    ToolStripMenuItem t = (ToolStripMenuItem)o;
                    if (cs != null)
                    {
                        cs.SaveCaption(t.Name, t, root.Name);
                        cs.WriteString(root.Name, t.Name + a.y(-1146514553), t.ToolTipText);
                    }
                    if (t.HasDropDownItems)
                        MakeTemplate(t.DropDownItems, root);
                }
                else if (o is ToolStripDropDownItem)
                {
                    ToolStripDropDownItem t = (ToolStripDropDownItem)o;
                    if (cs != null) cs.SaveCaption(t.Name, t, root.Name);
                    if (t.HasDropDownItems)
                        MakeTemplate(t.DropDownItems, root);
                }
            }
            return true;
        }
        /// <summary>
        /// Saves the form's own caption first, because MakeTemplate(Control, Control) saves only
        /// the children of the control it is given.
        /// </summary>
        public bool MakeTemplate(Form obj)
        {
            if (cs != null) cs.SaveCaption(obj.Name, obj, obj.Name);
            return MakeTemplate(obj, obj);
        }
        /// <summary>
        /// The control passed in serves as root, and its own caption is not saved; only its
        /// descendants are.
        /// </summary>
        public bool MakeTemplate(Control obj)
        {
          return MakeTemplate(obj, obj); 
        }
        /// <summary>
        /// Saves only the sub-items, not obj itself; the callers in this class save an item before
        /// calling this. An ItemContainer is saved, its children are saved and recursed, and
        /// continue skips the generic save and recursion for the container.
        /// </summary>
        public bool MakeTemplate(BaseItem obj, Control root)
        {
            foreach (BaseItem sbi in obj.SubItems)
            {
                if (sbi.GetType() == typeof(ItemContainer))
                {
                    ItemContainer ic = (ItemContainer)sbi;
                    // Needs a loaded language, because cs is used here without a null check.
                    cs.SaveCaption(ic.Name, ic, root.Name);
                    foreach (BaseItem bt in ic.SubItems)
                    {
                        if (cs != null) cs.SaveCaption(bt.Name, bt, root.Name);
                        MakeTemplate(bt, root);
                    }
                    continue;
                }
                if (cs != null) cs.SaveCaption(sbi.Name, sbi, root.Name);
                MakeTemplate(sbi, root);
            } return true;
        }
        /// <summary>
        /// Each ButtonItem is saved under root.Name, and MakeTemplate(ButtonItem, ItemContainer)
        /// then saves it again under the container's name, so every button appears in two sections.
        /// As in Translate(ItemContainer), the foreach cast requires every sub-item to be a
        /// ButtonItem.
        /// </summary>
        public bool MakeTemplate(ItemContainer obj, Control root)
        {
            foreach (ButtonItem bi in obj.SubItems)
            {
                cs.SaveCaption(bi.Name, bi, root.Name);
                MakeTemplate(bi, obj);
            }
            return true;
        }
        /// <summary>
        /// Saves one button, keyed by its name, in the section named after the container; cs must
        /// be loaded.
        /// </summary>
        public bool MakeTemplate(ButtonItem control, ItemContainer root)
        {
            cs.SaveCaption(control.Name, control, root.Name);
            
            return true;
        }
        /// <summary>
        /// Unlike the other template paths, this writes top-level menu items with WriteString as
        /// plain name and Text pairs rather than through SaveCaption. Their drop-downs then go
        /// through the collection overload.
        /// </summary>
        public bool MakeTemplate(ContextMenuStrip obj, Control root)
        {
            foreach (ToolStripItem tsi in obj.Items)
            {
                if (tsi.GetType() == typeof(ToolStripMenuItem))
                {
                    ToolStripMenuItem tsmi = (ToolStripMenuItem)tsi;
                    if (cs != null) cs.WriteString(root.Name, tsi.Name, tsi.Text);
                    MakeTemplate(tsmi.DropDownItems, root);
                }
            }
            return true;
        }
        /// <summary>
        /// This is the template counterpart of Translate(Control, Control). Every descendant
        /// control is saved under root.Name, and controls with children are recursed first. The
        /// type-specific blocks then add ribbon items, menu and tool strip items with their
        /// tooltips, and tab pages. The continue statements only skip the remaining type checks for
        /// that child, since its recursion has already run.
        /// </summary>
        public bool MakeTemplate(Control obj, Control root)
        {
            foreach (Control c in obj.Controls)
            {
                // Every direct child is saved before anything else, including controls whose type
                // gets further handling below.
                if (cs != null) cs.SaveCaption(c.Name, c, root.Name);
                if ((c.HasChildren) && (c != obj))
                {
                    MakeTemplate(c, root);
                }
                if (c.GetType() == typeof(ItemContainer))
                {
                    cs.SaveCaption(c.Name, c, root.Name);
                }
                if (c.GetType() == typeof(RibbonControl))
                {//Do Tabs
                    cs.SaveCaption(c.Name, c, root.Name);
                    foreach (BaseItem bt in ((RibbonControl)c).Items)
                    {
                        if (cs != null) cs.SaveCaption(bt.Name, bt, root.Name);
                        MakeTemplate(bt, root);
                    }
                }
                if (c.GetType() == typeof(ExpandablePanel))
                {
                    cs.SaveCaption(c.Name, c, root.Name);
                }
                if (c.GetType() == typeof(RibbonTabItem))
                {
                    cs.SaveCaption(c.Name, c, root.Name);
                }
                if (c.GetType() == typeof(RibbonBar))
                {
                  cs.SaveCaption(c.Name, c, root.Name);
                    RibbonBar rb = (RibbonBar)c;
                    foreach (BaseItem bt in rb.Items)
                    {
                        if (cs != null) cs.SaveCaption(bt.Name, bt, root.Name);
                        MakeTemplate(bt, root);
                    }
                    continue;
                }
                if (c.GetType() == typeof(MenuStrip))
                {
                    MenuStrip ms = (MenuStrip)c;
                    foreach (ToolStripItem tsi in ms.Items)
                    {
                        ToolStripMenuItem tsmi = tsi as ToolStripMenuItem;
                        if (cs != null)
                        {
                            cs.SaveCaption(tsi.Name, tsi, root.Name);
                            // The tooltip key uses the same suffix that Translate reads tooltips
                            // back with.
                            cs.WriteString(root.Name, tsi.Name + a.y(-1146514553), tsi.ToolTipText);
                        }
                        if (tsmi != null) MakeTemplate(tsmi.DropDownItems, root);
                    }
                    continue;
                }
                if (c.GetType() == typeof(ToolStrip))
                {
                    ToolStrip ts = (ToolStrip)c;
                    foreach (ToolStripItem tsi in ts.Items)
                    {
                        if (cs != null)
                        {
                            cs.SaveCaption(tsi.Name, tsi, root.Name);
                            cs.WriteString(root.Name, tsi.Name + a.y(-1146514553), tsi.ToolTipText);
                        }
                    }
                    continue;
                }
                if (c.GetType() == typeof(System.Windows.Forms.TabControl))
                {
                    System.Windows.Forms.TabControl tabC1 = (System.Windows.Forms.TabControl)c;
                    // Pages are also reached by the recursion above, since they are child controls
                    // of the TabControl.
                    foreach (TabPage c1 in tabC1.TabPages)
                    {
                        if (cs != null) cs.SaveCaption(c1.Name, c1, root.Name);
                    }
                    continue;
                }
                // Every child of a DotNetBar TabControl is saved with SaveCaption; the recursion
                // above has already walked into them.
                if (c.GetType() == typeof(DevComponents.DotNetBar.TabControl))
                {
                    DevComponents.DotNetBar.TabControl tabC1 = (DevComponents.DotNetBar.TabControl)c;
                    foreach (Control c1 in tabC1.Controls)
                    {
                        if (cs != null) cs.SaveCaption(c1.Name, c1, root.Name);
                    }
                    continue;
                }
            }
            return true;
        }

        /// <summary>
        /// Scramble and unscramble language texts.
        /// </summary>
        public static string Scramble(string sTxt, string rand)
        {
            //get language string
            byte[] str = Encoding.Default.GetBytes(sTxt);

            //Cycle through string performing Xor Crc
            int iCrc = Crc8.ComputeChecksum(rand);
            // Every byte of the default-encoded text is XORed with the same key, the Crc8 checksum
            // of rand. XOR is its own inverse, so Unscramble with the same rand restores the
            // bytes. For example, byte 0x41 with a key of 0x2C gives 0x6D, and 0x6D XOR 0x2C gives
            // 0x41 again.
            for (int a = 0; a < str.Length; a++)
            {
                // The cast back to byte keeps only the low eight bits. The bytes come from
                // Encoding.Default, so characters it cannot represent are replaced before
                // scrambling, and machines with different default encodings can decode the same
                // bytes differently.
                str[a] = (byte)(str[a] ^ iCrc);
            }
            //Output base64 encoded modified string
            return Convert.ToBase64String(str);
        }
        /// <summary>
        /// Reverses Scramble: it decodes the Base64, XORs each byte with the Crc8 key of rand and
        /// decodes the result with Encoding.Default. An empty input gives an empty string, because
        /// it decodes to zero bytes.
        /// </summary>
        public static string Unscramble(string sTxt, string rand)
        {
            //get language string
            try
            {
                // FromBase64String throws FormatException on malformed text and
                // ArgumentNullException on null; the catch turns either into an empty string.
                byte[] str = Convert.FromBase64String(sTxt);
                int iCrc = Crc8.ComputeChecksum(rand);
                for (int a = 0; a < str.Length; a++)
                {
                    str[a] = (byte)(str[a] ^ iCrc);
                }
                return Encoding.Default.GetString(str);
            }
            catch (System.Exception)
            {
                return String.Empty;
            }
        }
        /// <summary>
        /// Stores the scrambled form through SetText, so it lands in the given section of the
        /// loaded language and nothing is written when none is loaded.
        /// </summary>
        public bool SetScrambledText(string sSection, string sIdentifier, string sValue, String Rand)
        {
            return SetText(sSection, sIdentifier, Scramble(sValue, Rand));
        }
        /// <summary>
        /// Reads the raw value with an empty default first. An absent key gives an empty string,
        /// Unscramble of that is empty, and sDefault is then returned as given, not unscrambled.
        /// </summary>
        public string GetScrambledText(string sSection, String sIdentifier, String sDefault, String Rand)
        {
            string s = Unscramble(GetText(sSection, sIdentifier, String.Empty), Rand);
            if (s == String.Empty)
                return sDefault;
            return Unscramble(GetText(sSection, sIdentifier, sDefault), Rand);
        }

        /// <summary>
        /// Writes into the default section named by a.y(-1146514524).
        /// </summary>
        public bool SetText(string sIdentifier, string sValue)
        {
          return SetText(a.y(-1146514524), sIdentifier, sValue);
        }
        /// <summary>
        /// Writes nothing when no language is loaded, but still returns true.
        /// </summary>
        public bool SetText(string sSection, string sIdentifier, string sValue)
        {
            if (cs != null) cs.WriteString(sSection, sIdentifier, sValue);

            return true;
        }
        /// <summary>
        /// Returns the sourceString represented as a C# Quoted string
        /// </summary>
        /// <param name="sourceString"></param>
        /// <returns></returns>
        private static string ToCsLiteral(string sourceString)
        {

            // The initial capacity covers the text plus the two quotes; escapes only make the
            // builder grow.
            StringBuilder stringBuilder = new StringBuilder(sourceString.Length + 2);
            stringBuilder.Append('\"');

            foreach (Char c in sourceString)
            {
                // Quote, apostrophe, backslash and the listed control characters are replaced by
                // escape strings from a.y. Six accented letters are copied as they are, and other
                // printable ASCII from space to tilde is copied. Any other character is written as
                // a prefix string followed by its code, formatted with the a.y format string. For
                // example, ab becomes ab wrapped in double quotes.
                switch (c)
                {
                    case '\'': 
                        stringBuilder.Append(a.y(-1146514859)); 
                        break; 
                    case '\"': 
                        stringBuilder.Append(a.y(-1146514850)); 
                        break; 
                    case '\\': 
                        stringBuilder.Append(a.y(-1146515033)); 
                        break; 
                    case '\0': 
                        stringBuilder.Append(a.y(-1146515024)); 
                        break; 
                    case '\a': 
                        stringBuilder.Append(a.y(-1146515015)); 
                        break; 
                    case '\b': 
                        stringBuilder.Append(a.y(-1146515070)); 
                        break; 
                    case '\f': 
                        stringBuilder.Append(a.y(-1146515061)); 
                        break; 
                    case '\n': 
                        stringBuilder.Append(a.y(-1146515052)); 
                        break; 
                    case '\r': 
                        stringBuilder.Append(a.y(-1146515043)); 
                        break; 
                    case '\t': 
                        stringBuilder.Append(a.y(-1146514970)); 
                        break; 
                    case '\v': 
                        stringBuilder.Append(a.y(-1146514961));
                        break; 
                    case 'ä': 
                    case 'å': 
                    case 'ö': 
                    case 'Ä': 
                    case 'Å': 
                    case 'Ö': 
                        stringBuilder.Append(c); 
                        break; 
                    default: 
                        if (c >= ' ' && c <= '~') { stringBuilder.Append(c); } 
                        else
                        { 
                            stringBuilder.Append(a.y(-1146514952));
                            stringBuilder.Append(((int)c).ToString(a.y(-1146515007)));
                        } 
                        break; 
                } 
            } 

            stringBuilder.Append('\"'); 
            return stringBuilder.ToString(); 
        } 

        /// <summary>
        /// Computes Crc32 over the default-encoded identifier and formats it with the format string
        /// from a.y. It parses that text back as base 16 into an Int32 and reinterprets the result
        /// as uint. For example, text FFFFFFFF parses to -1, and in the default unchecked context
        /// the cast gives 4294967295.
        /// </summary>
        private uint GetCrcCode(string sIdent)
        {
            byte[] bstr = Encoding.Default.GetBytes(sIdent);
            int i = Convert.ToInt32(Crc32.Compute(bstr).ToString(a.y(-1146514998)), 16);  
            uint u;
            try
            {
                u = (uint)i;
            }
            catch (System.Exception)
            {
                u = 0;
            }
            return u;
        }
        /// <summary>
        /// Gives the decimal text of the CRC, which GetText(string) uses as its key.
        /// </summary>
        private string Crc32Str(string sIdent)
        {
            uint u = GetCrcCode(sIdent);
            return u.ToString();
        }

        /// <summary>
        /// Looks a text up by a hash of itself: the key is the decimal CRC of sIdentifier in the
        /// default section, and the identifier itself is the fallback, so untranslated text shows
        /// through unchanged. A call with one string argument binds here rather than to the
        /// optional-parameter overload, because C# prefers the candidate that needs no defaulted
        /// arguments.
        /// </summary>
        public string GetText(string sIdentifier)
        {
            string s = Crc32Str(sIdentifier);
            return GetText(a.y(-1146514524), s, sIdentifier);
        }
        /// <summary>
        /// Override for shorter version.
        /// </summary>
        /// <param name="sIdentifier"></param>
        /// <returns></returns>
        public string GetText(string sIdentifier = "", string sDefault = "")
        {
            // Reached with two arguments or with none; here the identifier is used directly as the
            // key, not hashed.
            return GetText(a.y(-1146514524), sIdentifier, sDefault);
        }
        /// <summary>
        /// Both the stored value and the default pass through Regex.Unescape, so escape sequences
        /// written in the language text become real characters. An unrecognized escape makes
        /// Unescape throw ArgumentException, and a null default with no language loaded throws
        /// ArgumentNullException.
        /// </summary>
        public string GetText(string sSection, string sIdentifier, string sDefault)
        {
            if (cs != null)
            {
                string s = cs.ReadString(sSection, sIdentifier, sDefault);
                return System.Text.RegularExpressions.Regex.Unescape(s);
            }
            return System.Text.RegularExpressions.Regex.Unescape(sDefault);
        }

        /// <summary>
        /// This functions emulates the behaviour of GetText but with a string table.
        /// 
        /// This function is useful for loading language strings from a dynamic focus, that is out of
        /// range of the CLanguage class.  For instance, a common library might have common texts
        /// that is called from many forms, but to localise it, it would have to accept a regular
        /// string table in C#, C++ or C of native char or wide char data types.
        /// </summary>
        /// <param name="sIdentifier"></param>
        /// <param name="sDefault"></param>
        /// <param name="aStringList"></param>
        /// <returns></returns>
        public static string GetText(string sIdentifier, string sDefault, string[,] aStringList)
        {
            // A null table returns the default as it is, without the Unescape that found values
            // receive.
            if (aStringList == null) return sDefault;
            // Rows are scanned from the top, and the first row whose first column matches
            // case-insensitively wins; for example, identifier OK matches a row keyed ok. The
            // table needs at least two columns, and a null key in column zero raises
            // NullReferenceException.
            for (int b = 0; b < aStringList.GetLength(0); b++)
            {
                if (aStringList[b, 0].ToLower() == sIdentifier.ToLower())
                {
                    return System.Text.RegularExpressions.Regex.Unescape(aStringList[b, 1]);
                }
            }

            return sDefault;
        }

        /// <summary>
        /// Uses cs without a null check, so a language must be loaded.
        /// </summary>
        public string[] GetSections()
        {
            return cs.ReadSections();
        }
        /// <summary>
        /// Does the same as GetTexts(section), but throws instead of returning null when no
        /// language is loaded.
        /// </summary>
        public string[,] GetSection(string sSection)
        {
            return cs.ReadSection(sSection);
        }

        /// <summary>
        /// Load all languages in app startup path to a combobox
        /// </summary>
        /// <param name="combo"></param>
        public static void LoadLanguages(ComboBox combo)
        {
            // Passes an empty selection and the same default filter from a.y that the two-argument
            // overload uses.
            LoadLanguages(combo, String.Empty, a.y(-1146514990));
        }

        /// <summary>
        /// Load all languages in app startup path to a combobox
        /// </summary>
        /// <param name="combo"></param>
        /// <param name="sSelected"></param>
        public static void LoadLanguages(ComboBox combo, string sSelected)
        {
            LoadLanguages(combo, sSelected, a.y(-1146514990));
        }
        /// <summary>
        /// Load all languages in app startup path to a combobox
        /// </summary>
        /// <param name="combo"></param>
        /// <param name="sSelected"></param>
        public static void LoadLanguages(ComboBox combo, string sSelected, string sFilter)
        {
            combo.Items.Clear();
            // Searches a subfolder, given by an a.y string appended to the startup path;
            // Directory.GetFiles throws DirectoryNotFoundException if that folder is missing. The
            // combo is cleared first, so calling this again replaces the list.
            string[] files = Directory.GetFiles(Application.StartupPath + a.y(-1146514978), sFilter);
            foreach (string s in files)
            {

                combo.Items.Add(Path.GetFileNameWithoutExtension(s));
                // The match is case-insensitive on the name without extension; for example,
                // sSelected english selects the entry English. If several files share a name but
                // differ in extension, the last one added is the one selected.
                if (Path.GetFileNameWithoutExtension(s).ToLower() == sSelected.ToLower())
                {
                    combo.SelectedItem = combo.Items[combo.Items.Count - 1];
                }
            }
        }
        /// <summary>
        /// Visits only direct children whose exact type is RibbonPanel; the overloads below walk
        /// each panel's ribbon bars and their items.
        /// </summary>
        public void TranslateTooltips(RibbonControl rc, SuperTooltip superTooltip)
        {
            foreach (object o in rc.Controls)
            {
                if (o.GetType() == typeof(RibbonPanel))
                {
                    TranslateTooltips((RibbonPanel)o, superTooltip);
                }
            }
        }
        public void TranslateTooltips(RibbonPanel rp, SuperTooltip superTooltip)
        {
            // The foreach casts every control in the panel to RibbonBar, so any other control type
            // there raises InvalidCastException.
            foreach (RibbonBar rb in rp.Controls)
            {
                TranslateTooltips(rb, superTooltip);
            }
        }
        public void TranslateTooltips(Bar bar, SuperTooltip superTooltip)
        {
            foreach (BaseItem bi in bar.Items)
            {
                TranslateTooltips(bi, superTooltip);
            }
            foreach (object o in bar.Controls)
            {
                if (o.GetType() == typeof(BaseItem))
                {
                    TranslateTooltips((BaseItem)o, superTooltip);
                }
            }
        }
        public void TranslateTooltips(RibbonBar rb, SuperTooltip superTooltip)
        {
            foreach (BaseItem bt in rb.Items)
            {
                TranslateTooltips(bt, superTooltip);
            }
        }
        public void TranslateTooltips(ItemContainer ic, SuperTooltip superTooltip)
        {
            foreach (BaseItem bt in ic.SubItems)
            {
                TranslateTooltips(bt, superTooltip);
            }
        }
        /// <summary>
        /// Handles sub-items of containers first, then the item's own super tooltip if it has one.
        /// Body and header texts are read from the section given by a.y(-1146515162), keyed by the
        /// item name plus two different suffixes, with the current texts as defaults, and are
        /// applied back to the SuperTooltip. Both values are then written back with SetText, so
        /// with a language loaded the section ends up with entries for every item that has a
        /// tooltip, translated or not.
        /// </summary>
        public void TranslateTooltips(BaseItem control, SuperTooltip superTooltip)
        {
            if (control.IsContainer)
            {
                foreach (BaseItem bt in control.SubItems)
                {
                    TranslateTooltips(bt, superTooltip);
                }
            }

            SuperTooltipInfo superTooltipInfo = superTooltip.GetSuperTooltip(control);

            if (superTooltipInfo != null)
            {
                superTooltipInfo.BodyText = GetText(a.y(-1146515162),
                                                    control.Name + a.y(-1146515147),
                                                    superTooltipInfo.BodyText);
                superTooltipInfo.HeaderText = GetText(a.y(-1146515162),
                                                      control.Name + a.y(-1146515196),
                                                      superTooltipInfo.HeaderText);
                superTooltip.SetSuperTooltip(control, superTooltipInfo);
                SetText(a.y(-1146515162),
                        control.Name + a.y(-1146515147),
                        superTooltipInfo.BodyText);
                SetText(a.y(-1146515162),
                        control.Name + a.y(-1146515196),
                        superTooltipInfo.HeaderText);
            }
        }
    }
}
