// Stand-in for DevExpress.XtraLayout and DevExpress.XtraDataLayout (DevExpress WinForms suite, not served):
// a panel that places each item's control, and a caption label, at the item's place in its group tree,
// stretched to the panel's current size.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraLayout.Utils;

namespace DevExpress.XtraLayout.Utils
{
    public enum LayoutVisibility { Always, Never, OnlyInCustomization, OnlyInRuntime }

    public struct Padding
    {
        public Padding(int all) : this(all, all, all, all) { }
        public Padding(int left, int right, int top, int bottom) { Left = left; Right = right; Top = top; Bottom = bottom; }
        public int Left { get; set; }
        public int Right { get; set; }
        public int Top { get; set; }
        public int Bottom { get; set; }
    }
}

namespace DevExpress.XtraLayout
{
    public enum SizeConstraintsType { Default, SupportHorzAlignment, SupportVertAlignment, Custom }
    public enum TextAlignModeItem { UseParentOptions, AutoSize, CustomSize }
    public enum TextAlignModeGroup { UseParentOptions, AlignLocal, AlignWithChildren, AutoSize, CustomSize }

    public class LayoutAppearanceCollection
    {
        public AppearanceObject Control { get; } = new AppearanceObject();
        public AppearanceObject ControlDisabled { get; } = new AppearanceObject();
        public AppearanceObject ControlDropDown { get; } = new AppearanceObject();
        public AppearanceObject ControlDropDownHeader { get; } = new AppearanceObject();
        public AppearanceObject ControlFocused { get; } = new AppearanceObject();
        public AppearanceObject ControlReadOnly { get; } = new AppearanceObject();
        public AppearanceObject DisabledLayoutGroupCaption { get; } = new AppearanceObject();
        public AppearanceObject DisabledLayoutItem { get; } = new AppearanceObject();
    }
    public class OptionsCustomizationForm { public Rectangle DesignTimeCustomizationFormPositionAndSize { get; set; } public bool ShowPropertyGrid { get; set; } }
    public class LayoutOptionsView
    {
        public bool UseDefaultDragAndDropRendering { get; set; } = true;
        public bool AlwaysScrollActiveControlIntoView { get; set; } = true;
        public bool UseParentAutoScaleFactor { get; set; }
    }
    public class OptionsFocus { public bool EnableAutoTabOrder { get; set; } = true; }
    public class OptionsItemText { public int TextToControlDistance { get; set; } = 5; public TextAlignModeGroup TextAlignMode { get; set; } }
    public class OptionsTableLayoutItem { public int RowIndex { get; set; } public int ColumnIndex { get; set; } public int RowSpan { get; set; } = 1; public int ColumnSpan { get; set; } = 1; }

    public class BaseLayoutItem : Component, ISupportInitialize
    {
        public string Name { get; set; }
        string text = "";
        public string Text { get { return text; } set { text = value ?? ""; Owner?.PerformLayout(); } }
        public bool TextVisible { get; set; } = true;
        public Locations TextLocation { get; set; }
        public Size TextSize { get; set; }
        public TextAlignModeItem TextAlignMode { get; set; }
        public Point Location { get; set; }
        public Size Size { get; set; }
        public int Width { get { return Size.Width; } set { Size = new Size(value, Size.Height); } }
        public int Height { get { return Size.Height; } set { Size = new Size(Size.Width, value); } }
        public Size MinSize { get; set; }
        public Size MaxSize { get; set; }
        public SizeConstraintsType SizeConstraintsType { get; set; }
        public Utils.Padding Padding { get; set; } = new Utils.Padding(2);
        public Utils.Padding Spacing { get; set; }
        public bool AllowHotTrack { get; set; }
        public bool AllowHtmlStringInCaption { get; set; }
        public string CustomizationFormText { get; set; }
        public AppearanceObject AppearanceItemCaption { get; } = new AppearanceObject();
        public AppearanceObject AppearanceItemCaptionDisabled { get; } = new AppearanceObject();
        public OptionsTableLayoutItem OptionsTableLayoutItem { get; } = new OptionsTableLayoutItem();
        public SuperToolTip SuperTip { get; set; }
        public LayoutControlGroup Parent { get; internal set; }
        LayoutVisibility visibility;
        public LayoutVisibility Visibility { get { return visibility; } set { visibility = value; Owner?.PerformLayout(); } }
        /// <summary>
        /// Only Never hides an item here; OnlyInCustomization counts as visible at runtime, though
        /// in DevExpress such an item appears only while the layout is being customized.
        /// </summary>
        public bool Visible { get { return Visibility != LayoutVisibility.Never && (Parent == null || Parent.Visible); } }
        internal LayoutControl Owner { get { for (var i = this; i != null; i = i.Parent) if ((i as LayoutControlGroup)?.LayoutControl != null) return ((LayoutControlGroup)i).LayoutControl; return null; } }
        public void BeginInit() { }
        public void EndInit() { }
    }

    public class LayoutControlItem : BaseLayoutItem
    {
        public LayoutControlItem() { }
        public LayoutControlItem(LayoutControl layoutControl, Control control) { Control = control; }
        public Control Control { get; set; }
        public ContentAlignment ControlAlignment { get; set; }
        public bool ShowInCustomizationForm { get; set; } = true;
        public int TextToControlDistance { get; set; } = 5;
        public OptionsItemText OptionsToolTip { get; } = new OptionsItemText();
    }

    public class EmptySpaceItem : BaseLayoutItem { public EmptySpaceItem() { TextVisible = false; } }
    public class SimpleLabelItem : BaseLayoutItem { }
    public class SplitterItem : BaseLayoutItem { public SplitterItem() { TextVisible = false; } }

    public class LayoutGroupItemCollection : Collection<BaseLayoutItem>
    {
        readonly LayoutControlGroup group;
        internal LayoutGroupItemCollection(LayoutControlGroup group) { this.group = group; }
        public void AddRange(BaseLayoutItem[] items) { foreach (var i in items) Add(i); }
        protected override void InsertItem(int index, BaseLayoutItem item) { item.Parent = group; base.InsertItem(index, item); }
    }

    public class LayoutControlGroup : BaseLayoutItem
    {
        public LayoutControlGroup() { Items = new LayoutGroupItemCollection(this); }
        public LayoutGroupItemCollection Items { get; }
        internal LayoutControl LayoutControl { get; set; }
        public bool GroupBordersVisible { get; set; } = true;
        public DefaultBoolean EnableIndentsWithoutBorders { get; set; }
        public AppearanceObject AppearanceGroup { get; } = new AppearanceObject();
        public DevExpress.XtraTab.PageAppearance AppearanceTabPage { get; } = new DevExpress.XtraTab.PageAppearance(null);
        public bool AllowDrawBackground { get; set; } = true;
        public bool AllowBorderColorBlending { get; set; }
        public OptionsItemText OptionsItemText { get; } = new OptionsItemText();
    }

    /// <summary>Places the items of Root: each group's items at their Location inside the group,
    /// the whole scaled from Root.Size to the client size; a visible caption gets a label.</summary>
    public class LayoutControl : Panel, ISupportInitialize
    {
        readonly Dictionary<BaseLayoutItem, Label> captions = new Dictionary<BaseLayoutItem, Label>();
        LayoutControlGroup root;
        public LayoutControl() { Root = new LayoutControlGroup { Name = "Root", GroupBordersVisible = false }; }
        public LayoutControlGroup Root { get { return root; } set { root = value; if (value != null) value.LayoutControl = this; } }
        public LayoutAppearanceCollection Appearance { get; } = new LayoutAppearanceCollection();
        public OptionsCustomizationForm OptionsCustomizationForm { get; } = new OptionsCustomizationForm();
        public LayoutOptionsView OptionsView { get; } = new LayoutOptionsView();
        public OptionsFocus OptionsFocus { get; } = new OptionsFocus();
        public OptionsItemText OptionsItemText { get; } = new OptionsItemText();
        /// <summary>Items kept out of the layout, for the customization form.</summary>
        public LayoutGroupItemCollection HiddenItems { get; } = new LayoutGroupItemCollection(new LayoutControlGroup());
        public DevExpress.LookAndFeel.UserLookAndFeel LookAndFeel { get; } = new DevExpress.LookAndFeel.UserLookAndFeel(null);
        int initLock;
        public void BeginInit() { initLock++; }
        public void EndInit() { initLock--; PerformLayout(); }

        protected override void OnLayout(LayoutEventArgs e)
        {
            base.OnLayout(e);
            if (initLock > 0 || root == null) return;
            float sx = root.Size.Width > 0 ? (float)ClientSize.Width / root.Size.Width : 1, sy = root.Size.Height > 0 ? (float)ClientSize.Height / root.Size.Height : 1;
            int y = 10;
            PlaceGroup(root, new Point(10, 10), sx, sy, ref y);
        }

        void PlaceGroup(LayoutControlGroup group, Point origin, float sx, float sy, ref int stackY)
        {
            foreach (var item in group.Items)
            {
                var r = item.Size.IsEmpty ? new Rectangle(0, stackY - origin.Y, (int)((ClientSize.Width - 20) / sx), 30)
                    : new Rectangle(item.Location, item.Size);
                if (item.Size.IsEmpty) stackY += 30;
                var rect = new Rectangle(origin.X + (int)(r.X * sx), origin.Y + (int)(r.Y * sy), (int)(r.Width * sx), (int)(r.Height * sy));
                var sub = item as LayoutControlGroup;
                if (sub != null)
                {
                    int inset = sub.GroupBordersVisible ? 13 : 0, caption = sub.GroupBordersVisible && sub.TextVisible ? 22 : 0;
                    var inner = new Point(rect.X + inset - origin.X + origin.X, rect.Y + inset + caption);
                    PlaceGroup(sub, new Point(inner.X - (int)(0 * sx), inner.Y), sx, sy, ref stackY);
                    continue;
                }
                var p = item.Padding;
                // Only Padding is taken off the item's rectangle; Spacing is not read, unlike
                // DevExpress, which adds Spacing as space around the item.
                rect = new Rectangle(rect.X + p.Left, rect.Y + p.Top, Math.Max(0, rect.Width - p.Left - p.Right), Math.Max(0, rect.Height - p.Top - p.Bottom));
                var ctl = (item as LayoutControlItem)?.Control;
                bool textShown = item.TextVisible && !string.IsNullOrEmpty(item.Text) && !(item is EmptySpaceItem) && !(item is SplitterItem);
                Rectangle textRect = Rectangle.Empty;
                if (textShown && ctl != null)
                {
                    var ts = item.TextSize.IsEmpty ? TextRenderer.MeasureText(item.Text, Font) : item.TextSize;
                    // A caption at Top sits above the control with a 2-pixel gap; every other
                    // TextLocation, Right and Bottom included, puts it at the left with a 5-pixel
                    // gap, and TextToControlDistance is not read, unlike DevExpress, which honours
                    // both.
                    if (item.TextLocation == Locations.Top) { textRect = new Rectangle(rect.X, rect.Y, rect.Width, ts.Height); rect = new Rectangle(rect.X, rect.Y + ts.Height + 2, rect.Width, Math.Max(0, rect.Height - ts.Height - 2)); }
                    else { textRect = new Rectangle(rect.X, rect.Y, ts.Width, rect.Height); rect = new Rectangle(rect.X + ts.Width + 5, rect.Y, Math.Max(0, rect.Width - ts.Width - 5), rect.Height); }
                }
                else if (textShown) textRect = rect;
                SetCaption(item, textShown && item.Visible ? textRect : Rectangle.Empty);
                if (ctl == null) continue;
                ctl.Visible = item.Visible;
                // This stub never makes itself the parent of an item's control, so a control
                // placed in another container keeps its bounds; DevExpress moves an item's control
                // into the layout control.
                if (ctl.Parent != this) continue;
                if (item.SizeConstraintsType == SizeConstraintsType.Custom && item.MaxSize.Width > 0 && rect.Width > item.MaxSize.Width) rect.Width = item.MaxSize.Width;
                if (ctl is TextBox && !((TextBox)ctl).Multiline || ctl is ComboBox || ctl is DateTimePicker || ctl is CheckBox)
                    rect = new Rectangle(rect.X, rect.Y, rect.Width, Math.Min(rect.Height, Math.Max(ctl.Height, ctl.PreferredSize.Height)));
                ctl.Bounds = rect;
            }
        }

        void SetCaption(BaseLayoutItem item, Rectangle rect)
        {
            Label label;
            if (!captions.TryGetValue(item, out label))
            {
                if (rect.IsEmpty) return;
                label = new Label { AutoSize = false, TextAlign = ContentAlignment.MiddleLeft };
                if (item.AppearanceItemCaption.Font != null) label.Font = item.AppearanceItemCaption.Font;
                if (!item.AppearanceItemCaption.ForeColor.IsEmpty) label.ForeColor = item.AppearanceItemCaption.ForeColor;
                var h = item.AppearanceItemCaption.TextOptions.HAlignment;
                if (h == HorzAlignment.Center) label.TextAlign = ContentAlignment.MiddleCenter; else if (h == HorzAlignment.Far) label.TextAlign = ContentAlignment.MiddleRight;
                captions[item] = label;
                Controls.Add(label);
            }
            label.Text = item.Text;
            label.Visible = !rect.IsEmpty;
            if (!rect.IsEmpty) label.Bounds = rect;
        }
    }
}

namespace DevExpress.XtraDataLayout
{
    public class DataLayoutControl : DevExpress.XtraLayout.LayoutControl
    {
        public object DataSource { get; set; }
    }
}
