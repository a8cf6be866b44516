// Stand-in for DevExpress.XtraEditors (DevExpress WinForms suite, not served): each editor is a thin
// subclass of the nearest Windows Forms control, giving and taking the values NorriRia reads.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.LookAndFeel;
using DevExpress.Utils;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraEditors
{
    /// <summary>
    /// Imitates the DevExpress editors, forms, message box and dialog by subclassing Windows Forms
    /// controls. Values pass through EditValue properties that read and write the base control's
    /// Text, Checked, Value, Image or selection, and EditValueChanged is raised from the base
    /// control's change events or from the setters. Many appearance, look-and-feel, tooltip and
    /// style members are plain stored values that change nothing on screen.
    /// </summary>
    public enum ImageLocation { Default, TopCenter, TopLeft, TopRight, MiddleCenter, MiddleLeft, MiddleRight, BottomCenter, BottomLeft, BottomRight }
    public enum ImageAlignToText { None, LeftTop, LeftCenter, LeftBottom, RightTop, RightCenter, RightBottom, TopLeft, TopCenter, TopRight, BottomLeft, BottomCenter, BottomRight }
    public enum LabelAutoSizeMode { Default, None, Horizontal, Vertical }
    public enum RadioGroupItemsLayout { Default, Column, Flow }
    public enum TileItemContentAlignment { Default, TopLeft, TopCenter, TopRight, MiddleLeft, MiddleCenter, MiddleRight, BottomLeft, BottomCenter, BottomRight, Manual }
    public enum TileItemImageScaleMode { Default, NoScale, Stretch, ZoomInside, ZoomOutside, Squeeze, StretchHorizontal, StretchVertical }
    public enum TileControlImageToTextAlignment { None, Left, Top, Right, Bottom }
    public enum TileControlScrollMode { Default, None, ScrollBar, ScrollButtons }

    public class ImageOptions
    {
        internal Action<Image> Apply;
        Image image;
        public Image Image { get { return image; } set { image = value; Apply?.Invoke(value); } }
        public ImageLocation Location { get; set; }
        public ImageAlignToText ImageToTextAlignment { get; set; }
        public int ImageToTextIndent { get; set; }
        public object ImageList { get; set; }
        public int ImageIndex { get; set; } = -1;
        public object SvgImage { get; set; }
        public DefaultBoolean AllowGlyphSkinning { get; set; }
        public Size SvgImageSize { get; set; }
        public TileItemContentAlignment ImageAlignment { get; set; }
        public TileItemImageScaleMode ImageScaleMode { get; set; }
        public ImageUri ImageUri { get; } = new ImageUri();
    }
    public class ImageUri { public string Uri { get; set; } }

    public class FormIconOptions
    {
        internal Form Owner;
        public Icon Icon { get { return Owner.Icon; } set { Owner.Icon = value; } }
        public Image Image { get; set; }
        public object SvgImage { get; set; }
        public bool ShowIcon { get { return Owner.ShowIcon; } set { Owner.ShowIcon = value; } }
    }

    public class XtraForm : Form
    {
        public XtraForm() { IconOptions = new FormIconOptions { Owner = this }; Appearance = new AppearanceObject(this); }
        public AppearanceObject Appearance { get; }
        public UserLookAndFeel LookAndFeel { get; } = new UserLookAndFeel(null);
        public FormIconOptions IconOptions { get; }
        public DefaultBoolean FormBorderEffect { get; set; }
        public bool AllowFormGlass { get; set; }
    }

    public class XtraUserControl : UserControl
    {
        public XtraUserControl() { Appearance = new AppearanceObject(this); }
        public AppearanceObject Appearance { get; }
        public UserLookAndFeel LookAndFeel { get; } = new UserLookAndFeel(null);
    }

    public class SimpleButton : Button
    {
        public SimpleButton()
        {
            ImageOptions = new ImageOptions { Apply = i => Image = i };
            Appearance = new AppearanceObject(this);
        }
        public ImageOptions ImageOptions { get; }
        public AppearanceObject Appearance { get; }
        public AppearanceObject AppearanceHovered { get; } = new AppearanceObject();
        public AppearanceObject AppearancePressed { get; } = new AppearanceObject();
        public AppearanceObject AppearanceDisabled { get; } = new AppearanceObject();
        public object StyleController { get; set; }
        public UserLookAndFeel LookAndFeel { get; } = new UserLookAndFeel(null);
        public SuperToolTip SuperTip { get; set; }
        public string ToolTip { get; set; }
        public bool AllowFocus { get; set; } = true;
        public BorderStyles ButtonStyle { get; set; }
        public int PaintStyle { get; set; }
        public bool AutoWidthInLayoutControl { get; set; }
    }

    public class LabelControl : Label
    {
        public LabelControl() { Appearance = new AppearanceObject(this); AutoSize = true; }
        public AppearanceObject Appearance { get; }
        public AppearanceObject AppearanceHovered { get; } = new AppearanceObject();
        public LabelAutoSizeMode AutoSizeMode { get { return AutoSize ? LabelAutoSizeMode.Default : LabelAutoSizeMode.None; } set { AutoSize = value != LabelAutoSizeMode.None; } }
        /// <summary>
        /// Stored only. With AllowHtmlString true, DevExpress renders tags such as &lt;b&gt; as
        /// formatting, while this Label shows them as literal text.
        /// </summary>
        public bool AllowHtmlString { get; set; }
        public bool LineVisible { get; set; }
        public object StyleController { get; set; }
        public ImageOptions ImageOptions { get; } = new ImageOptions();
        public ImageAlignToText ImageAlignToText { get; set; }
        public SuperToolTip SuperTip { get; set; }
        public string ToolTip { get; set; }
    }

    public class HyperlinkLabelControl : LabelControl
    {
        public HyperlinkLabelControl() { Cursor = Cursors.Hand; ForeColor = Color.Blue; }
    }

    public class GroupControl : GroupBox, ISupportInitialize
    {
        public GroupControl() { Appearance = new AppearanceObject(this); }
        public AppearanceObject Appearance { get; }
        public AppearanceObject AppearanceCaption { get; } = new AppearanceObject();
        /// <summary>
        /// Stored only. GroupBox still draws Text as its caption when this is false, whereas
        /// GroupControl hides the caption.
        /// </summary>
        public bool ShowCaption { get; set; } = true;
        public Locations CaptionLocation { get; set; }
        public void BeginInit() { }
        public void EndInit() { }
        public UserLookAndFeel LookAndFeel { get; } = new UserLookAndFeel(null);
    }

    public class PanelControl : Panel, ISupportInitialize
    {
        public PanelControl() { Appearance = new AppearanceObject(this); }
        public AppearanceObject Appearance { get; }
        public new BorderStyles BorderStyle
        {
            get { return border; }
            set { border = value; base.BorderStyle = value == BorderStyles.NoBorder ? System.Windows.Forms.BorderStyle.None : System.Windows.Forms.BorderStyle.FixedSingle; }
        }
        BorderStyles border;
        public void BeginInit() { }
        public void EndInit() { }
        public UserLookAndFeel LookAndFeel { get; } = new UserLookAndFeel(null);
    }

    /// <summary>One line of text; EditValue is its text.</summary>
    public class TextEdit : TextBox
    {
        public TextEdit() { Properties = CreateProperties(); }
        internal virtual RepositoryItemTextEdit CreateProperties() { return new RepositoryItemTextEdit(); }
        internal readonly RepositoryItemTextEdit PropertiesCore;
        public RepositoryItemTextEdit Properties
        {
            get { return props; }
            private set { props = value; props.Owner = this; }
        }
        RepositoryItemTextEdit props;
        /// <summary>
        /// DevExpress keeps the object assigned, so an int stays an int and null stays null. This
        /// getter always returns the Text string instead, so null or DBNull set here reads back as
        /// an empty string, and a number reads back as its DisplayFormat text.
        /// </summary>
        public virtual object EditValue { get { return Text; } set { Text = value == null || value == DBNull.Value ? "" : Properties.DisplayFormat.Format(value); } }
        public event EventHandler EditValueChanged;
        protected override void OnTextChanged(EventArgs e) { base.OnTextChanged(e); EditValueChanged?.Invoke(this, e); }
        public object StyleController { get; set; }
        public SuperToolTip SuperTip { get; set; }
        public string ToolTip { get; set; }
        public bool EnterMoveNextControl { get; set; }
        public bool IsModified { get { return Modified; } set { Modified = value; } }
        public string ErrorText { get; set; }
        public UserLookAndFeel LookAndFeel { get; } = new UserLookAndFeel(null);
    }

    public class ButtonEdit : TextEdit
    {
        internal override RepositoryItemTextEdit CreateProperties() { return new RepositoryItemButtonEdit(); }
        public new RepositoryItemButtonEdit Properties { get { return (RepositoryItemButtonEdit)base.Properties; } }
        public event ButtonPressedEventHandler ButtonClick { add { Properties.ButtonClick += value; } remove { Properties.ButtonClick -= value; } }
        /// <summary>Double-click stands for a press of the first button.</summary>
        protected override void OnDoubleClick(EventArgs e) { base.OnDoubleClick(e); if (Properties.Buttons.Count > 0) Properties.RaiseButtonClick(this, Properties.Buttons[0]); }
    }

    public class MemoEdit : TextEdit
    {
        public MemoEdit() { Multiline = true; ScrollBars = ScrollBars.Vertical; WordWrap = true; }
        internal override RepositoryItemTextEdit CreateProperties() { return new RepositoryItemMemoEdit(); }
        public new RepositoryItemMemoEdit Properties { get { return (RepositoryItemMemoEdit)base.Properties; } }
    }

    /// <summary>A search box; its text filters the rows of the grid named as its Client.</summary>
    public class SearchControl : TextEdit
    {
        internal override RepositoryItemTextEdit CreateProperties() { return new RepositoryItemSearchControl(); }
        public new RepositoryItemSearchControl Properties { get { return (RepositoryItemSearchControl)base.Properties; } }
        public object Client { get { return Properties.Client; } set { Properties.Client = value; } }
        protected override void OnTextChanged(EventArgs e)
        {
            base.OnTextChanged(e);
            var grid = Client as DevExpress.XtraGrid.GridControl;
            var view = grid?.MainView as DevExpress.XtraGrid.Views.Base.ColumnView;
            if (view != null) view.FindFilterText = Text;
        }
    }

    public class ComboBoxEdit : ComboBox
    {
        public ComboBoxEdit()
        {
            Properties = CreateProperties();
            Properties.Items.Attach(Items);
            Properties.Items.Added = ApplyPending;
            Properties.Owner = this;
        }
        internal virtual RepositoryItemComboBox CreateProperties() { return new RepositoryItemComboBox(); }
        public RepositoryItemComboBox Properties { get; }
        object pending;
        /// <summary>The chosen item, or the typed text; a value set before its item exists is chosen once the item is added.</summary>
        public object EditValue
        {
            get { return SelectedItem ?? (Text.Length > 0 ? Text : pending); }
            set
            {
                int i = value == null ? -1 : Items.IndexOf(value);
                if (i < 0 && value != null) for (int k = 0; k < Items.Count; k++) if (Convert.ToString(Items[k]) == Convert.ToString(value)) { i = k; break; }
                pending = i < 0 ? value : null;
                if (i >= 0) SelectedIndex = i;
                else { SelectedIndex = -1; if (DropDownStyle != ComboBoxStyle.DropDownList) Text = Convert.ToString(value); }
            }
        }
        internal void ApplyPending() { if (pending != null) EditValue = pending; }
        public event EventHandler EditValueChanged;
        protected override void OnTextChanged(EventArgs e) { base.OnTextChanged(e); EditValueChanged?.Invoke(this, e); }
        public object StyleController { get; set; }
        public SuperToolTip SuperTip { get; set; }
        public string ToolTip { get; set; }
        public bool EnterMoveNextControl { get; set; }
        public bool IsModified { get; set; }
        public UserLookAndFeel LookAndFeel { get; } = new UserLookAndFeel(null);
        public void ShowPopup() { DroppedDown = true; }
    }

    public class CheckEdit : CheckBox
    {
        public CheckEdit() { Properties = new RepositoryItemCheckEdit { Owner = this }; }
        public RepositoryItemCheckEdit Properties { get; }
        public object EditValue { get { return Checked; } set { Checked = value is bool ? (bool)value : value != null && value != DBNull.Value && Convert.ToBoolean(value); } }
        public event EventHandler EditValueChanged;
        protected override void OnCheckedChanged(EventArgs e) { base.OnCheckedChanged(e); EditValueChanged?.Invoke(this, e); }
        public object StyleController { get; set; }
        public SuperToolTip SuperTip { get; set; }
        public string ToolTip { get; set; }
        public UserLookAndFeel LookAndFeel { get; } = new UserLookAndFeel(null);
    }

    /// <summary>A date picker; EditValue and DateTime are its value.</summary>
    public class DateEdit : DateTimePicker
    {
        public DateEdit() { Properties = new RepositoryItemDateEdit { Owner = this }; Format = DateTimePickerFormat.Short; }
        public RepositoryItemDateEdit Properties { get; }
        public DateTime DateTime { get { return Value; } set { Value = value; } }
        public object EditValue
        {
            get { return Value; }
            // Null, DBNull and unparsable text leave the previous date in place, and the getter
            // never gives null. DevExpress DateEdit accepts null and shows an empty editor.
            set
            {
                if (value is DateTime) Value = (DateTime)value;
                else if (value != null && value != DBNull.Value) { DateTime d; if (DateTime.TryParse(Convert.ToString(value), out d)) Value = d; }
            }
        }
        public event EventHandler EditValueChanged;
        protected override void OnValueChanged(EventArgs e) { base.OnValueChanged(e); EditValueChanged?.Invoke(this, e); }
        public object StyleController { get; set; }
        public SuperToolTip SuperTip { get; set; }
        public string ToolTip { get; set; }
        public UserLookAndFeel LookAndFeel { get; } = new UserLookAndFeel(null);
    }

    /// <summary>A calendar (the DateNavigator); DateTime is the chosen day.</summary>
    public class CalendarAppearance
    {
        public AppearanceObject Button { get; } = new AppearanceObject();
        public AppearanceObject ButtonHighlighted { get; } = new AppearanceObject();
        public AppearanceObject ButtonPressed { get; } = new AppearanceObject();
        public AppearanceObject CalendarHeader { get; } = new AppearanceObject();
        public AppearanceObject DayCell { get; } = new AppearanceObject();
        public AppearanceObject DayCellDisabled { get; } = new AppearanceObject();
        public AppearanceObject DayCellHighlighted { get; } = new AppearanceObject();
        public AppearanceObject DayCellHoliday { get; } = new AppearanceObject();
        public AppearanceObject DayCellInactive { get; } = new AppearanceObject();
        public AppearanceObject DayCellPressed { get; } = new AppearanceObject();
        public AppearanceObject DayCellSelected { get; } = new AppearanceObject();
        public AppearanceObject DayCellSpecial { get; } = new AppearanceObject();
        public AppearanceObject DayCellSpecialHighlighted { get; } = new AppearanceObject();
        public AppearanceObject DayCellSpecialPressed { get; } = new AppearanceObject();
        public AppearanceObject DayCellSpecialSelected { get; } = new AppearanceObject();
        public AppearanceObject DayCellToday { get; } = new AppearanceObject();
        public AppearanceObject Header { get; } = new AppearanceObject();
        public AppearanceObject HeaderHighlighted { get; } = new AppearanceObject();
        public AppearanceObject HeaderPressed { get; } = new AppearanceObject();
        public AppearanceObject WeekDay { get; } = new AppearanceObject();
        public AppearanceObject WeekNumber { get; } = new AppearanceObject();
    }

    public class DateControl : MonthCalendar
    {
        public CalendarAppearance CalendarAppearance { get; } = new CalendarAppearance();
        public RepositoryItemDateEdit CalendarTimeProperties { get; } = new RepositoryItemDateEdit();
        public DateControl() { MaxSelectionCount = 1; }
        public DateTime DateTime { get { return SelectionStart; } set { SetDate(value); } }
        public object EditValue { get { return DateTime; } set { if (value is DateTime) DateTime = (DateTime)value; } }
        public object StyleController { get; set; }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public UserLookAndFeel LookAndFeel { get; } = new UserLookAndFeel(null);
    }

    public class PictureEdit : PictureBox
    {
        public PictureEdit() { Properties = new RepositoryItemPictureEdit { Owner = this }; SizeMode = PictureBoxSizeMode.Zoom; }
        public RepositoryItemPictureEdit Properties { get; }
        public object EditValue
        {
            // Returns the decoded Image even when a byte array was assigned, while DevExpress
            // PictureEdit hands back the byte array it was given.
            get { return Image; }
            set
            {
                var bytes = value as byte[];
                Image = bytes != null ? Image.FromStream(new System.IO.MemoryStream(bytes)) : value as Image;
                EditValueChanged?.Invoke(this, EventArgs.Empty);
            }
        }
        public event EventHandler EditValueChanged;
        public object StyleController { get; set; }
        public SuperToolTip SuperTip { get; set; }
        public string ToolTip { get; set; }
    }

    public class MarqueeProgressBarControl : ProgressBar
    {
        public MarqueeProgressBarControl() { Style = ProgressBarStyle.Marquee; Properties = new RepositoryItemMarqueeProgressBar { Owner = this }; }
        public RepositoryItemMarqueeProgressBar Properties { get; }
        public object EditValue { get; set; }
        public object StyleController { get; set; }
    }

    /// <summary>Radio buttons made from Properties.Items, in order; EditValue is the chosen item's Value.</summary>
    public class RadioGroup : Panel
    {
        public RadioGroup()
        {
            Properties = new RepositoryItemRadioGroup { Owner = this };
            Properties.Items.Changed += (s, e) => Rebuild();
        }
        public RepositoryItemRadioGroup Properties { get; }
        int selected = -1;
        void Rebuild()
        {
            Controls.Clear();
            int top = 2;
            for (int i = 0; i < Properties.Items.Count; i++)
            {
                int index = i;
                var rb = new RadioButton { Text = Properties.Items[i].Description, AutoSize = true, Left = 4, Top = top, Checked = i == selected, Enabled = Properties.Items[i].Enabled };
                rb.CheckedChanged += (s, e) => { if (((RadioButton)s).Checked) SelectedIndex = index; };
                Controls.Add(rb);
                top += rb.PreferredSize.Height + 2;
            }
        }
        public int SelectedIndex
        {
            get { return selected; }
            set
            {
                if (selected == value) return;
                selected = value;
                for (int i = 0; i < Controls.Count; i++) ((RadioButton)Controls[i]).Checked = i == value;
                SelectedIndexChanged?.Invoke(this, EventArgs.Empty);
                EditValueChanged?.Invoke(this, EventArgs.Empty);
            }
        }
        public object EditValue
        {
            get { return selected >= 0 && selected < Properties.Items.Count ? Properties.Items[selected].Value : null; }
            set { SelectedIndex = Properties.Items.GetItemIndexByValue(value); }
        }
        public event EventHandler SelectedIndexChanged;
        public event EventHandler EditValueChanged;
        public object StyleController { get; set; }
        public SuperToolTip SuperTip { get; set; }
        public AppearanceObject Appearance { get { return Properties.Appearance; } }
    }

    /// <summary>A drop-down of check boxes; EditValue is the checked values joined by SeparatorChar.</summary>
    public class CheckedComboBoxEdit : TextBox
    {
        public CheckedComboBoxEdit() { Properties = new RepositoryItemCheckedComboBoxEdit { Owner = this }; ReadOnly = true; BackColor = SystemColors.Window; }
        public RepositoryItemCheckedComboBoxEdit Properties { get; }
        public object EditValue
        {
            get { return string.Join(Properties.SeparatorChar + " ", Properties.Items.Where(i => i.CheckState == CheckState.Checked).Select(i => Convert.ToString(i.Value))); }
            set { SetEditValue(value); }
        }
        public void SetEditValue(object value)
        {
            var wanted = new HashSet<string>(Convert.ToString(value).Split(Properties.SeparatorChar).Select(s => s.Trim()));
            foreach (var i in Properties.Items) i.CheckState = wanted.Contains(Convert.ToString(i.Value).Trim()) ? CheckState.Checked : CheckState.Unchecked;
            RefreshEditValue();
        }
        /// <summary>Shows the checked values; EditValueChanged is raised only when they changed.</summary>
        public void RefreshEditValue()
        {
            var value = Convert.ToString(EditValue);
            if (value == Text) return;
            Text = value;
            EditValueChanged?.Invoke(this, EventArgs.Empty);
        }
        public event EventHandler EditValueChanged;
        public void ShowPopup()
        {
            var list = new CheckedListBox { CheckOnClick = true, Width = Math.Max(Width, 160), Height = 18 * Math.Min(Math.Max(Properties.Items.Count, 1), Properties.DropDownRows + 3) };
            foreach (var i in Properties.Items) list.Items.Add(i, i.CheckState == CheckState.Checked);
            list.ItemCheck += (s, e) => ((CheckedListBoxItem)list.Items[e.Index]).CheckState = e.NewValue;
            var drop = new ToolStripDropDown { Padding = Padding.Empty };
            drop.Items.Add(new ToolStripControlHost(list) { Padding = Padding.Empty });
            drop.Closed += (s, e) => RefreshEditValue();
            drop.Show(this, new Point(0, Height));
        }
        protected override void OnClick(EventArgs e) { base.OnClick(e); ShowPopup(); }
        public object StyleController { get; set; }
        public SuperToolTip SuperTip { get; set; }
        public string ToolTip { get; set; }
        public UserLookAndFeel LookAndFeel { get; } = new UserLookAndFeel(null);
    }

    /// <summary>A list to choose a row from Properties.DataSource; EditValue is the row's ValueMember.</summary>
    public class SearchLookUpEdit : ComboBox
    {
        public SearchLookUpEdit() { Properties = new RepositoryItemSearchLookUpEdit { Owner = this }; }
        public RepositoryItemSearchLookUpEdit Properties { get; }
        internal void Bind() { DisplayMember = Properties.DisplayMember; ValueMember = Properties.ValueMember; DataSource = Properties.DataSource; }
        /// <summary>
        /// Before Bind gives the control a data source, the Windows Forms SelectedValue setter has
        /// no list to search, so a value assigned then is lost. DevExpress keeps an EditValue set
        /// before any data source.
        /// </summary>
        public object EditValue { get { return SelectedValue; } set { SelectedValue = value; } }
        public string ToolTip { get; set; }
        public event EventHandler EditValueChanged;
        protected override void OnSelectedValueChanged(EventArgs e) { base.OnSelectedValueChanged(e); EditValueChanged?.Invoke(this, e); }
        public object StyleController { get; set; }
    }

    public class NumericRangeControlClient : Component
    {
        public object Minimum { get; set; }
        public object Maximum { get; set; }
        public object RulerDelta { get; set; }
    }

    public class TileItemElement
    {
        public string Text { get; set; }
        public ImageOptions ImageOptions { get; } = new ImageOptions();
        public TileItemContentAlignment TextAlignment { get; set; }
        public bool UseImageInTransition { get; set; }
        public bool UseTextInTransition { get; set; }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
    }

    public class TileItemEventArgs : EventArgs
    {
        public TileItemEventArgs(DevExpress.XtraBars.Navigation.TileBarItem item) { Item = item; }
        public DevExpress.XtraBars.Navigation.TileBarItem Item { get; }
    }
    public delegate void TileItemClickEventHandler(object sender, TileItemEventArgs e);

    public class XtraMessageShowingArgs : EventArgs
    {
        public Form Form { get; set; }
    }

    public class XtraMessageBoxArgs
    {
        public string Caption { get; set; }
        public string Text { get; set; }
        public DialogResult[] Buttons { get; set; }
        public UserLookAndFeel LookAndFeel { get; set; }
        public IWin32Window Owner { get; set; }
        public Icon Icon { get; set; }
        public int DefaultButtonIndex { get; set; }
        public bool AllowHtmlText { get; set; }
        public event EventHandler<XtraMessageShowingArgs> Showing;
        internal void RaiseShowing() { Showing?.Invoke(this, new XtraMessageShowingArgs()); }
    }

    /// <summary>Shows its messages with the Windows Forms MessageBox.</summary>
    public static class XtraMessageBox
    {
        public static bool AllowCustomLookAndFeel { get; set; }
        public static bool SmartTextWrap { get; set; }
        public static DialogResult Show(string text) { return MessageBox.Show(text); }
        public static DialogResult Show(string text, string caption) { return MessageBox.Show(text, caption); }
        public static DialogResult Show(string text, string caption, MessageBoxButtons buttons) { return MessageBox.Show(text, caption, buttons); }
        public static DialogResult Show(string text, string caption, MessageBoxButtons buttons, MessageBoxIcon icon) { return MessageBox.Show(text, caption, buttons, icon); }
        public static DialogResult Show(string text, string caption, MessageBoxButtons buttons, MessageBoxIcon icon, MessageBoxDefaultButton defaultButton) { return MessageBox.Show(text, caption, buttons, icon, defaultButton); }
        public static DialogResult Show(IWin32Window owner, string text) { return MessageBox.Show(owner, text); }
        public static DialogResult Show(IWin32Window owner, string text, string caption) { return MessageBox.Show(owner, text, caption); }
        public static DialogResult Show(IWin32Window owner, string text, string caption, MessageBoxButtons buttons) { return MessageBox.Show(owner, text, caption, buttons); }
        public static DialogResult Show(IWin32Window owner, string text, string caption, MessageBoxButtons buttons, MessageBoxIcon icon) { return MessageBox.Show(owner, text, caption, buttons, icon); }
        /// <summary>
        /// The look-and-feel argument is ignored, and the text is shown by the standard MessageBox.
        /// </summary>
        public static DialogResult Show(UserLookAndFeel lookAndFeel, string text, string caption, MessageBoxButtons buttons, MessageBoxIcon icon) { return MessageBox.Show(text, caption, buttons, icon); }
        public static DialogResult Show(XtraMessageBoxArgs args)
        {
            // Showing is raised with a Form of null, before any window exists. DevExpress passes
            // the message box form so that handlers can change it.
            args.RaiseShowing();
            // Only Yes and Cancel are checked: any set with Yes becomes YesNo or YesNoCancel, any
            // other set with Cancel becomes OKCancel, and the rest become OK. So {Retry, Cancel}
            // shows OK and Cancel, unlike DevExpress, which shows exactly the buttons given. Icon,
            // DefaultButtonIndex and AllowHtmlText are not used.
            var b = args.Buttons ?? new[] { DialogResult.OK };
            var buttons = b.Contains(DialogResult.Yes) ? (b.Contains(DialogResult.Cancel) ? MessageBoxButtons.YesNoCancel : MessageBoxButtons.YesNo)
                : b.Contains(DialogResult.Cancel) ? MessageBoxButtons.OKCancel : MessageBoxButtons.OK;
            return args.Owner != null ? MessageBox.Show(args.Owner, args.Text, args.Caption, buttons) : MessageBox.Show(args.Text, args.Caption, buttons);
        }
    }

    /// <summary>Shows a control in a dialog with the given buttons.</summary>
    public static class XtraDialog
    {
        public static bool AllowCustomLookAndFeel { get; set; }
        public static DialogResult Show(Control content, string caption, MessageBoxButtons buttons) { return Show(null, content, caption, buttons); }
        public static DialogResult Show(UserLookAndFeel lookAndFeel, Control content, string caption, MessageBoxButtons buttons)
        {
            using (var form = new XtraForm { Text = caption, FormBorderStyle = FormBorderStyle.FixedDialog, StartPosition = FormStartPosition.CenterScreen, MinimizeBox = false, MaximizeBox = false })
            {
                var bar = new FlowLayoutPanel { Dock = DockStyle.Bottom, FlowDirection = FlowDirection.RightToLeft, Height = 36 };
                var results = buttons == MessageBoxButtons.OKCancel ? new[] { DialogResult.Cancel, DialogResult.OK }
                    : buttons == MessageBoxButtons.YesNo ? new[] { DialogResult.No, DialogResult.Yes }
                    : buttons == MessageBoxButtons.YesNoCancel ? new[] { DialogResult.Cancel, DialogResult.No, DialogResult.Yes }
                    : new[] { DialogResult.OK };
                foreach (var r in results)
                {
                    var b = new SimpleButton { Text = r.ToString(), DialogResult = r };
                    bar.Controls.Add(b);
                    if (r == DialogResult.OK || r == DialogResult.Yes) form.AcceptButton = b;
                    if (r == DialogResult.Cancel || r == DialogResult.No) form.CancelButton = b;
                }
                content.Dock = DockStyle.Fill;
                form.ClientSize = new Size(Math.Max(content.Width, 240), content.Height + bar.Height);
                form.Controls.Add(content);
                form.Controls.Add(bar);
                var result = form.ShowDialog();
                form.Controls.Remove(content);
                return result;
            }
        }
    }

    public class FormatConditionRule3ColorScale
    {
        public Color MinimumColor { get; set; }
        public Color MiddleColor { get; set; }
        public Color MaximumColor { get; set; }
        public DevExpress.XtraEditors.FormatConditionValueType MinimumType { get; set; }
        public DevExpress.XtraEditors.FormatConditionValueType MaximumType { get; set; }
        public object Minimum { get; set; }
        public object Middle { get; set; }
        public object Maximum { get; set; }
        public string PredefinedName { get; set; }
    }
    public enum FormatConditionValueType { Automatic, Number, Percent }
}

namespace DevExpress.XtraEditors
{
    public class XtraInputBoxArgs
    {
        public string Prompt { get; set; }
        public string Caption { get; set; }
        public object DefaultResponse { get; set; }
        public DevExpress.LookAndFeel.UserLookAndFeel LookAndFeel { get; set; }
    }

    /// <summary>Asks for one line of text; gives "" when cancelled.</summary>
    public static class XtraInputBox
    {
        public static string Show(string prompt, string title, string defaultResponse)
        {
            return (string)Show(new XtraInputBoxArgs { Prompt = prompt, Caption = title, DefaultResponse = defaultResponse }) ?? "";
        }
        public static object Show(XtraInputBoxArgs args)
        {
            var panel = new Panel { Width = 320, Height = 64 };
            panel.Controls.Add(new Label { Text = args.Prompt, Left = 8, Top = 8, Width = 300 });
            var box = new TextEdit { Text = Convert.ToString(args.DefaultResponse), Left = 8, Top = 32, Width = 300 };
            panel.Controls.Add(box);
            return XtraDialog.Show(args.LookAndFeel, panel, args.Caption, MessageBoxButtons.OKCancel) == DialogResult.OK ? box.Text : null;
        }
    }
}
