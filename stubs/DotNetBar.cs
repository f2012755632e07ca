// Stand-in for DevComponents.DotNetBar, a commercial control suite that is not served: only the
// members this project calls, as plain Windows Forms controls. Each control really shows its
// children and text (tab controls show their tabs and switch panels, ribbon bars show their button
// items and raise their Click); style and colour properties are plain stored properties.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace DevComponents.DotNetBar
{
    [Flags] public enum eBorderSide { None = 0, Left = 1, Right = 2, Top = 4, Bottom = 8 }
    public enum eBorderType { None, SingleLine, RaisedInner }
    public enum eButtonStyle { Default, ImageAndText }
    public enum eColorSchemePart { None, PanelBackground, PanelBackground2, PanelBorder, PanelText, BarDockedBorder, ItemText }
    public enum eCornerType { Inherit, Square }
    public enum eDotNetBarStyle { StyleManagerControlled }
    public enum eStyle { Windows7Blue }
    public enum eTabLayoutType { FixedWithNavigationBox }
    public enum eTabStripAlignment { Top, Left }

    /// <summary>
    /// Office2007Form and Office2007RibbonForm here are plain Forms with nothing added, unlike the
    /// library, whose forms draw their own styled window frame.
    /// </summary>
    public class Office2007Form : Form { }
    public class Office2007RibbonForm : Form { }

    // ---- styles: stored only ----
    public class ElementStyle
    {
        public string Class { get; set; }
        public eCornerType CornerType { get; set; }
    }

    public class ColorEx
    {
        public Color Color { get; set; }
        public eColorSchemePart ColorSchemePart { get; set; }
    }

    public class ItemStyle
    {
        readonly ColorEx back1 = new ColorEx(), back2 = new ColorEx(), border = new ColorEx(), fore = new ColorEx();
        public StringAlignment Alignment { get; set; }
        public ColorEx BackColor1 { get { return back1; } }
        public ColorEx BackColor2 { get { return back2; } }
        public ColorEx BorderColor { get { return border; } }
        public ColorEx ForeColor { get { return fore; } }
        public eBorderType Border { get; set; }
        public eBorderSide BorderSide { get; set; }
        public int GradientAngle { get; set; }
    }

    // ---- items ----
    interface IItemHost { void ItemsChanged(bool structure); }

    public class SubItemsCollection : Collection<BaseItem>
    {
        readonly BaseItem ownerItem;
        readonly IItemHost host;
        internal SubItemsCollection(BaseItem owner) { ownerItem = owner; }
        internal SubItemsCollection(IItemHost owner) { host = owner; }
        internal BaseItem OwnerItem { get { return ownerItem; } }

        public void AddRange(BaseItem[] items) { foreach (BaseItem i in items) Add(i); }

        protected override void InsertItem(int index, BaseItem item) { base.InsertItem(index, item); item.Parent = this; Notify(true); }
        protected override void SetItem(int index, BaseItem item) { this[index].Parent = null; base.SetItem(index, item); item.Parent = this; Notify(true); }
        protected override void RemoveItem(int index) { this[index].Parent = null; base.RemoveItem(index); Notify(true); }
        protected override void ClearItems() { foreach (BaseItem i in this) i.Parent = null; base.ClearItems(); Notify(true); }

        // Tells the control that finally shows these items that they changed.
        internal void Notify(bool structure)
        {
            if (host != null) host.ItemsChanged(structure);
            else if (ownerItem != null && ownerItem.Parent != null) ownerItem.Parent.Notify(structure);
        }
    }

    public class BaseItem : Component
    {
        string name = "", text = "";
        bool enabled = true, visible = true;
        Control view;
        readonly SubItemsCollection subItems;

        public BaseItem() { subItems = new SubItemsCollection(this); }

        internal SubItemsCollection Parent;

        public string Name { get { return name; } set { name = value ?? ""; Changed(); } }
        public virtual string Text { get { return text; } set { text = value ?? ""; Changed(); } }
        public bool Enabled { get { return enabled; } set { enabled = value; Changed(); } }
        public bool Visible { get { return visible; } set { visible = value; Changed(); } }
        public bool Focused { get { return view != null && view.ContainsFocus; } }
        public SubItemsCollection SubItems { get { return subItems; } }
        public virtual bool IsContainer { get { return false; } }

        public event EventHandler Click;
        internal void RaiseClick() { if (Click != null) Click(this, EventArgs.Empty); }

        public void RecalcSize() { Changed(); }

        // Enabled and Visible as shown: an item inside a disabled or hidden container follows it.
        internal bool ShownEnabled { get { return enabled && (Parent == null || Parent.OwnerItem == null || Parent.OwnerItem.ShownEnabled); } }
        internal bool ShownVisible { get { return visible && (Parent == null || Parent.OwnerItem == null || Parent.OwnerItem.ShownVisible); } }

        // The control that shows this item inside a RibbonBar or Bar (none for containers).
        internal Control View { get { if (view == null) { view = CreateView(); if (view != null) UpdateView(view); } return view; } }
        protected virtual Control CreateView() { return null; }
        protected virtual void UpdateView(Control v)
        {
            v.Name = Name; v.Text = Text; v.Enabled = ShownEnabled; v.Visible = ShownVisible;
        }

        void Refresh()
        {
            if (view != null) UpdateView(view);
            foreach (BaseItem i in subItems) i.Refresh();
        }

        internal void Changed()
        {
            Refresh();
            if (Parent != null) Parent.Notify(false);
        }
    }

    public class ItemContainer : BaseItem
    {
        public override bool IsContainer { get { return true; } }
    }

    public class ButtonItem : BaseItem
    {
        Image image;
        public Image Image { get { return image; } set { image = value; Changed(); } }
        public eButtonStyle ButtonStyle { get; set; }
        public int ImagePaddingHorizontal { get; set; }

        protected override Control CreateView()
        {
            Button b = new ItemButton { AutoSize = true, AutoSizeMode = AutoSizeMode.GrowAndShrink, Margin = new Padding(1), TextImageRelation = TextImageRelation.ImageBeforeText };
            b.Click += delegate { RaiseClick(); };
            return b;
        }
        protected override void UpdateView(Control v)
        {
            base.UpdateView(v);
            ((Button)v).Image = image;
        }

        // A ribbon item is drawn by its bar and takes no focus: a click leaves the focus where it is.
        class ItemButton : Button
        {
            public ItemButton() { SetStyle(ControlStyles.Selectable, false); }
        }
    }

    public class TextBoxItem : BaseItem
    {
        readonly TextBox box = new TextBox { Width = 150 };
        public TextBoxItem()
        {
            box.KeyUp += (s, e) => { if (KeyUp != null) KeyUp(this, e); };
            box.KeyDown += (s, e) => { if (KeyDown != null) KeyDown(this, e); };
        }
        public override string Text { get { return box.Text; } set { box.Text = value; } }
        public event KeyEventHandler KeyUp;
        public event KeyEventHandler KeyDown;
        protected override Control CreateView() { return box; }
        protected override void UpdateView(Control v) { v.Name = Name; v.Enabled = ShownEnabled; v.Visible = ShownVisible; }
    }

    public class RibbonTabItem : ButtonItem
    {
        public RibbonPanel Panel { get; set; }
    }

    public class TabItem : BaseItem
    {
        public TabItem() { }
        public TabItem(IContainer container) { container.Add(this); }
        public Control AttachedControl { get; set; }
    }

    public class SuperTabItem : BaseItem
    {
        public Control AttachedControl { get; set; }
        public bool GlobalItem { get; set; }
    }

    public class SuperTabControlBox : BaseItem
    {
        readonly BaseItem close = new BaseItem(), menu = new BaseItem();
        public BaseItem CloseBox { get { return close; } }
        public BaseItem MenuBox { get { return menu; } }
    }

    // ---- bars: their items shown as controls, in columns that wrap ----
    public class Bar : FlowLayoutPanel, IItemHost
    {
        readonly SubItemsCollection items;
        readonly List<Control> shown = new List<Control>();
        public Bar() { items = new SubItemsCollection(this); FlowDirection = FlowDirection.TopDown; }
        public SubItemsCollection Items { get { return items; } }

        static void Flatten(SubItemsCollection list, List<Control> into)
        {
            foreach (BaseItem i in list)
            {
                if (i.IsContainer) Flatten(i.SubItems, into);
                else if (i.View != null) into.Add(i.View);
            }
        }

        void IItemHost.ItemsChanged(bool structure)
        {
            if (structure)
            {
                SuspendLayout();
                foreach (Control c in shown) Controls.Remove(c);
                shown.Clear();
                Flatten(items, shown);
                Controls.AddRange(shown.ToArray());
                ResumeLayout();
            }
            else PerformLayout();
        }

        public void RecalcLayout() { PerformLayout(); Invalidate(); }
    }

    public class RibbonBar : Bar
    {
        readonly ElementStyle back = new ElementStyle(), backOver = new ElementStyle(), title = new ElementStyle(), titleOver = new ElementStyle();
        bool titleVisible = true;

        public RibbonBar() { SetStyle(ControlStyles.ResizeRedraw, true); Padding = new Padding(0, 0, 0, 16); }

        public bool AutoOverflowEnabled { get; set; }
        public ElementStyle BackgroundStyle { get { return back; } }
        public ElementStyle BackgroundMouseOverStyle { get { return backOver; } }
        public ElementStyle TitleStyle { get { return title; } }
        public ElementStyle TitleStyleMouseOver { get { return titleOver; } }
        public bool ContainerControlProcessDialogKey { get; set; }
        public string LicenseKey { get; set; }
        public eDotNetBarStyle Style { get; set; }
        public bool TitleVisible
        {
            get { return titleVisible; }
            set { titleVisible = value; Padding = new Padding(0, 0, 0, value ? 16 : 0); Invalidate(); }
        }

        protected override void OnTextChanged(EventArgs e) { base.OnTextChanged(e); Invalidate(); }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            if (titleVisible)
                TextRenderer.DrawText(e.Graphics, Text, Font, new Rectangle(0, Height - 16, Width, 16), ForeColor,
                    TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter);
        }
    }

    // ---- tab strips: tabs painted on a strip, the selected tab's panel shown ----
    public abstract class TabStripBase : Control, ISupportInitialize, IItemHost
    {
        const int StripHeight = 24, TabHeight = 26;
        protected readonly SubItemsCollection tabs;
        protected Size fixedTabSize;
        protected Font tabFont;
        protected bool vertical;
        int selectedIndex;
        bool tabsVisible = true;

        protected TabStripBase()
        {
            tabs = new SubItemsCollection(this);
            SetStyle(ControlStyles.ResizeRedraw | ControlStyles.OptimizedDoubleBuffer | ControlStyles.AllPaintingInWmPaint | ControlStyles.UserPaint, true);
        }

        internal abstract Control PanelOf(BaseItem tab);

        public int SelectedTabIndex { get { return selectedIndex; } set { selectedIndex = value; Sync(); } }
        public Font SelectedTabFont { get; set; }
        public bool TabsVisible { get { return tabsVisible; } set { tabsVisible = value; Sync(); } }

        public void BeginInit() { }
        public void EndInit() { Sync(); }

        BaseItem Selected
        {
            get
            {
                if (selectedIndex >= 0 && selectedIndex < tabs.Count && tabs[selectedIndex].Visible && PanelOf(tabs[selectedIndex]) != null)
                    return tabs[selectedIndex];
                foreach (BaseItem t in tabs) if (t.Visible && PanelOf(t) != null) return t;
                return null;
            }
        }

        void IItemHost.ItemsChanged(bool structure) { Sync(); }

        void Sync()
        {
            BaseItem sel = Selected;
            foreach (BaseItem t in tabs)
            {
                Control p = PanelOf(t);
                if (p != null) p.Visible = t == sel;
            }
            PerformLayout();
            Invalidate();
        }

        protected override void OnControlAdded(ControlEventArgs e) { base.OnControlAdded(e); Sync(); }

        Font FontOf(BaseItem t)
        {
            Font f = tabFont ?? Font;
            return t == Selected ? (SelectedTabFont ?? new Font(f, FontStyle.Bold)) : f;
        }

        List<KeyValuePair<BaseItem, Rectangle>> TabRects()
        {
            List<KeyValuePair<BaseItem, Rectangle>> r = new List<KeyValuePair<BaseItem, Rectangle>>();
            if (!tabsVisible) return r;
            int pos = 0, stripWidth = StripWidth();
            foreach (BaseItem t in tabs)
            {
                if (!t.Visible) continue;
                if (vertical) { r.Add(new KeyValuePair<BaseItem, Rectangle>(t, new Rectangle(0, pos, stripWidth, TabHeight))); pos += TabHeight; }
                else
                {
                    int w = Math.Max(fixedTabSize.Width, TextRenderer.MeasureText(t.Text, FontOf(t)).Width + 16);
                    r.Add(new KeyValuePair<BaseItem, Rectangle>(t, new Rectangle(pos, 0, w, StripHeight))); pos += w;
                }
            }
            return r;
        }

        int StripWidth()
        {
            if (fixedTabSize.Width > 0) return fixedTabSize.Width;
            int w = 40;
            foreach (BaseItem t in tabs) w = Math.Max(w, TextRenderer.MeasureText(t.Text, FontOf(t)).Width + 16);
            return w;
        }

        public override Rectangle DisplayRectangle
        {
            get
            {
                Rectangle r = ClientRectangle;
                if (!tabsVisible || tabs.Count == 0) return r;
                if (vertical) { int w = StripWidth(); return new Rectangle(r.X + w, r.Y, Math.Max(0, r.Width - w), r.Height); }
                return new Rectangle(r.X, r.Y + StripHeight, r.Width, Math.Max(0, r.Height - StripHeight));
            }
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            e.Graphics.Clear(BackColor);
            BaseItem sel = Selected;
            foreach (KeyValuePair<BaseItem, Rectangle> kv in TabRects())
            {
                Rectangle r = kv.Value;
                if (kv.Key == sel) e.Graphics.FillRectangle(SystemBrushes.Window, r);
                e.Graphics.DrawRectangle(SystemPens.ControlDark, r.X, r.Y, r.Width - 1, r.Height - 1);
                TextRenderer.DrawText(e.Graphics, kv.Key.Text, FontOf(kv.Key), r,
                    Enabled && kv.Key.ShownEnabled ? ForeColor : SystemColors.GrayText, TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter);
            }
        }

        protected override void OnMouseClick(MouseEventArgs e)
        {
            base.OnMouseClick(e);
            foreach (KeyValuePair<BaseItem, Rectangle> kv in TabRects())
            {
                if (!kv.Value.Contains(e.Location) || !kv.Key.ShownEnabled) continue;
                if (PanelOf(kv.Key) != null) SelectedTabIndex = tabs.IndexOf(kv.Key);
                kv.Key.RaiseClick();
                return;
            }
        }
    }

    public class TabControl : TabStripBase
    {
        public SubItemsCollection Tabs { get { return tabs; } }
        public bool CanReorderTabs { get; set; }
        public eTabLayoutType TabLayoutType { get; set; }
        internal override Control PanelOf(BaseItem tab) { TabItem t = tab as TabItem; return t == null ? null : t.AttachedControl; }
    }

    public class SuperTabControl : TabStripBase
    {
        readonly SuperTabControlBox controlBox = new SuperTabControlBox();
        eTabStripAlignment alignment;
        public SubItemsCollection Tabs { get { return tabs; } }
        public SuperTabControlBox ControlBox { get { return controlBox; } }
        public Size FixedTabSize { get { return fixedTabSize; } set { fixedTabSize = value; PerformLayout(); Invalidate(); } }
        public bool ReorderTabsEnabled { get; set; }
        public Font TabFont { get { return tabFont; } set { tabFont = value; Invalidate(); } }
        public eTabStripAlignment TabAlignment
        {
            get { return alignment; }
            set { alignment = value; vertical = value == eTabStripAlignment.Left; PerformLayout(); Invalidate(); }
        }
        internal override Control PanelOf(BaseItem tab) { SuperTabItem t = tab as SuperTabItem; return t == null ? null : t.AttachedControl; }
    }

    public class RibbonLocalization
    {
        public string MaximizeRibbonText { get; set; } = "";
        public string MinimizeRibbonText { get; set; } = "";
        public string QatAddItemText { get; set; } = "";
        public string QatCustomizeMenuLabel { get; set; } = "";
        public string QatCustomizeText { get; set; } = "";
        public string QatDialogAddButton { get; set; } = "";
        public string QatDialogCancelButton { get; set; } = "";
        public string QatDialogCaption { get; set; } = "";
        public string QatDialogCategoriesLabel { get; set; } = "";
        public string QatDialogOkButton { get; set; } = "";
        public string QatDialogPlacementCheckbox { get; set; } = "";
        public string QatDialogRemoveButton { get; set; } = "";
        public string QatPlaceAboveRibbonText { get; set; } = "";
        public string QatPlaceBelowRibbonText { get; set; } = "";
        public string QatRemoveItemText { get; set; } = "";
    }

    // The ribbon: its items (tabs) on a strip, the selected RibbonTabItem's Panel shown below.
    public class RibbonControl : TabStripBase
    {
        readonly RibbonLocalization systemText = new RibbonLocalization();
        public SubItemsCollection Items { get { return tabs; } }
        public RibbonLocalization SystemText { get { return systemText; } }
        internal override Control PanelOf(BaseItem tab) { RibbonTabItem t = tab as RibbonTabItem; return t == null ? null : t.Panel; }
    }

    // ---- panels ----
    public class RibbonPanel : Panel { }

    public class TabControlPanel : Panel
    {
        readonly ItemStyle style = new ItemStyle();
        public TabItem TabItem { get; set; }
        public ItemStyle Style { get { return style; } }
    }

    public class SuperTabControlPanel : Panel
    {
        public SuperTabItem TabItem { get; set; }
    }

    public class PanelEx : Panel
    {
        readonly ItemStyle style = new ItemStyle();
        public PanelEx() { SetStyle(ControlStyles.ResizeRedraw, true); }
        public Color CanvasColor { get; set; }
        public eDotNetBarStyle ColorSchemeStyle { get; set; }
        public ItemStyle Style { get { return style; } }

        protected override void OnTextChanged(EventArgs e) { base.OnTextChanged(e); Invalidate(); }
        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            TextFormatFlags h = style.Alignment == StringAlignment.Center ? TextFormatFlags.HorizontalCenter
                : style.Alignment == StringAlignment.Far ? TextFormatFlags.Right : TextFormatFlags.Left;
            TextRenderer.DrawText(e.Graphics, Text, Font, ClientRectangle, ForeColor, h | TextFormatFlags.VerticalCenter);
        }
    }

    // A panel with a title bar showing TitleText above its content.
    public class ExpandablePanel : Panel
    {
        const int TitleHeight = 24;
        readonly ItemStyle style = new ItemStyle(), titleStyle = new ItemStyle();
        string titleText = "";
        public ExpandablePanel() { SetStyle(ControlStyles.ResizeRedraw, true); }
        public Color CanvasColor { get; set; }
        public eDotNetBarStyle ColorSchemeStyle { get; set; }
        public ItemStyle Style { get { return style; } }
        public ItemStyle TitleStyle { get { return titleStyle; } }
        public string TitleText { get { return titleText; } set { titleText = value ?? ""; Invalidate(); } }

        public override Rectangle DisplayRectangle
        {
            get { Rectangle r = base.DisplayRectangle; return new Rectangle(r.X, r.Y + TitleHeight, r.Width, Math.Max(0, r.Height - TitleHeight)); }
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            Rectangle t = new Rectangle(0, 0, Width, TitleHeight);
            e.Graphics.FillRectangle(SystemBrushes.ControlLight, t);
            e.Graphics.DrawRectangle(SystemPens.ControlDark, 0, 0, Width - 1, Height - 1);
            TextRenderer.DrawText(e.Graphics, titleText, new Font(Font, FontStyle.Bold), t, ForeColor,
                (titleStyle.Alignment == StringAlignment.Center ? TextFormatFlags.HorizontalCenter : TextFormatFlags.Left) | TextFormatFlags.VerticalCenter);
        }
    }

    public class LabelX : Label
    {
        readonly ElementStyle backgroundStyle = new ElementStyle();
        public ElementStyle BackgroundStyle { get { return backgroundStyle; } }
        public int PaddingBottom { get { return Padding.Bottom; } set { Padding = new Padding(Padding.Left, Padding.Top, Padding.Right, value); } }
        public int PaddingLeft { get { return Padding.Left; } set { Padding = new Padding(value, Padding.Top, Padding.Right, Padding.Bottom); } }
        public int PaddingRight { get { return Padding.Right; } set { Padding = new Padding(Padding.Left, Padding.Top, value, Padding.Bottom); } }
        public int PaddingTop { get { return Padding.Top; } set { Padding = new Padding(Padding.Left, value, Padding.Right, Padding.Bottom); } }
    }

    // ---- components ----
    public class StyleManager : Component
    {
        /// <summary>
        /// ManagerStyle is only stored in this stub, unlike the library's StyleManager, which
        /// restyles the application's DotNetBar controls when the style is set.
        /// </summary>
        public StyleManager(IContainer container) { container.Add(this); }
        public eStyle ManagerStyle { get; set; }
        public Metro.ColorTables.MetroColorGeneratorParameters MetroColorParameters { get; set; }
    }

    public class SuperTooltipInfo
    {
        public string HeaderText { get; set; }
        public string BodyText { get; set; }
    }

    public class SuperTooltip : Component
    {
        /// <summary>
        /// Tooltips are only kept in this dictionary and never shown, unlike the library's
        /// SuperTooltip, which pops up the header and body text when the mouse rests on the item.
        /// </summary>
        readonly Dictionary<BaseItem, SuperTooltipInfo> infos = new Dictionary<BaseItem, SuperTooltipInfo>();
        public SuperTooltipInfo GetSuperTooltip(BaseItem item) { SuperTooltipInfo i; return infos.TryGetValue(item, out i) ? i : null; }
        public void SetSuperTooltip(BaseItem item, SuperTooltipInfo info) { infos[item] = info; }
    }
}

namespace DevComponents.DotNetBar.Controls
{
    // A check box (the library's own control, not derived from CheckBox): a CheckBox inside.
    public class CheckBoxX : Control
    {
        readonly CheckBox box = new CheckBox { Dock = DockStyle.Fill };
        public CheckBoxX() { Controls.Add(box); }
        public bool Checked { get { return box.Checked; } set { box.Checked = value; } }
        protected override void OnTextChanged(EventArgs e) { base.OnTextChanged(e); box.Text = Text; }
    }
    public class ListViewEx : ListView { }
    public class TextBoxX : TextBox
    {
        readonly ElementStyle border = new ElementStyle();
        public ElementStyle Border { get { return border; } }
    }
}

namespace DevComponents.DotNetBar.Metro.ColorTables
{
    public class MetroColorGeneratorParameters
    {
        /// <summary>
        /// Both colours are ignored in this stub, unlike the library, which keeps them to generate
        /// the Metro colour scheme.
        /// </summary>
        public MetroColorGeneratorParameters(Color canvasColor, Color baseColor) { }
    }
}
