// Stand-in for DevExpress.XtraEditors.Repository, .Controls and .Mask (DevExpress WinForms suite, not served):
// the editors' Properties objects, their buttons and item collections, kept as plain holders.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Mask;

namespace DevExpress.XtraEditors.Mask
{
    public enum MaskType { None, DateTime, DateTimeAdvancingCaret, Numeric, RegEx, Regular, Simple, Custom }
    public enum AutoCompleteType { Default, None, Strong, Optimistic }

    /// <summary>
    /// Only a holder: no mask is ever applied to typed text here, unlike DevExpress, where MaskType
    /// and EditMask restrict input.
    /// </summary>
    public class MaskProperties
    {
        public MaskType MaskType { get; set; }
        public string EditMask { get; set; } = "";
        public bool UseMaskAsDisplayFormat { get; set; }
        public bool IgnoreMaskBlank { get; set; } = true;
        public bool ShowPlaceHolders { get; set; } = true;
        public bool SaveLiteral { get; set; } = true;
        public bool BeepOnError { get; set; }
        public AutoCompleteType AutoComplete { get; set; }
        public System.Globalization.CultureInfo Culture { get; set; }
    }
}

namespace DevExpress.XtraEditors.Controls
{
    public enum ButtonPredefines { Glyph, Close, Right, Left, Up, Down, OK, Plus, Minus, Redo, Undo, Delete, Ellipsis, Combo, DropDown, Search, Clear, Separator }
    public enum TextEditStyles { Standard, DisableTextEditor, HideTextEditor }
    public enum BorderStyles { Default, NoBorder, Simple, Flat, HotFlat, UltraFlat, Style3D, Office2003 }
    public enum PictureSizeMode { Clip, Stretch, Zoom, StretchHorizontal, StretchVertical, Squeeze }
    public enum CameraMenuItemVisibility { Auto, Always, Never }

    public class EditorButton
    {
        public EditorButton() { }
        public EditorButton(ButtonPredefines kind) { Kind = kind; }
        /// <summary>
        /// imageLocation and shortcut are dropped here, while DevExpress keeps both on the button.
        /// </summary>
        public EditorButton(ButtonPredefines kind, string caption, int width, bool enabled, bool visible, bool isLeft,
            ImageLocation imageLocation, Image image, KeyShortcut shortcut, string toolTip)
        { Kind = kind; Caption = caption; Width = width; Enabled = enabled; Visible = visible; IsLeft = isLeft; Image = image; ToolTip = toolTip; }
        public ButtonPredefines Kind { get; set; }
        public string Caption { get; set; } = "";
        public int Width { get; set; } = -1;
        public bool Enabled { get; set; } = true;
        public bool Visible { get; set; } = true;
        public bool IsLeft { get; set; }
        public Image Image { get; set; }
        public string ToolTip { get; set; }
        public object Tag { get; set; }
    }

    public class EditorButtonCollection : Collection<EditorButton>
    {
        public void AddRange(EditorButton[] buttons) { foreach (var b in buttons) Add(b); }
    }

    public class ButtonPressedEventArgs : EventArgs
    {
        public ButtonPressedEventArgs(EditorButton button) { Button = button; }
        public EditorButton Button { get; }
    }
    public delegate void ButtonPressedEventHandler(object sender, ButtonPressedEventArgs e);

    public class RadioGroupItem
    {
        public RadioGroupItem() { }
        public RadioGroupItem(object value, string description) { Value = value; Description = description; }
        public RadioGroupItem(object value, string description, bool enabled, object tag) : this(value, description) { Enabled = enabled; Tag = tag; }
        public object Value { get; set; }
        public string Description { get; set; }
        public bool Enabled { get; set; } = true;
        public object Tag { get; set; }
        public override string ToString() { return Description; }
    }

    /// <summary>The items of a combo box; they are the items of the ComboBox that shows them.</summary>
    public class ComboBoxItemCollection : IEnumerable<object>
    {
        internal ComboBox.ObjectCollection Target;
        readonly List<object> pending = new List<object>();
        System.Collections.IList List { get { return Target != null ? (System.Collections.IList)Target : pending; } }
        internal void Attach(ComboBox.ObjectCollection target) { Target = target; foreach (var o in pending) target.Add(o); pending.Clear(); }
        public int Count { get { return List.Count; } }
        public object this[int index] { get { return List[index]; } set { List[index] = value; } }
        internal Action Added;
        public int Add(object item) { int i = List.Add(item); Added?.Invoke(); return i; }
        public void AddRange(System.Collections.ICollection items) { foreach (var i in items) List.Add(i); Added?.Invoke(); }
        public void Clear() { List.Clear(); }
        public void Remove(object item) { List.Remove(item); }
        public void RemoveAt(int index) { List.RemoveAt(index); }
        public void Insert(int index, object item) { List.Insert(index, item); }
        public bool Contains(object item) { return List.Contains(item); }
        public int IndexOf(object item) { return List.IndexOf(item); }
        /// <summary>
        /// BeginUpdate and EndUpdate do nothing here, whereas DevExpress suspends change updates
        /// between them.
        /// </summary>
        public void BeginUpdate() { }
        public void EndUpdate() { }
        public IEnumerator<object> GetEnumerator() { foreach (var o in List) yield return o; }
        System.Collections.IEnumerator System.Collections.IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }

    public class RadioGroupItemCollection : Collection<RadioGroupItem>
    {
        public event EventHandler Changed;
        public void AddRange(RadioGroupItem[] items) { foreach (var i in items) Add(i); }
        protected override void InsertItem(int index, RadioGroupItem item) { base.InsertItem(index, item); Changed?.Invoke(this, EventArgs.Empty); }
        protected override void ClearItems() { base.ClearItems(); Changed?.Invoke(this, EventArgs.Empty); }
        public int GetItemIndexByValue(object value)
        {
            for (int i = 0; i < Count; i++) if (Equals(this[i].Value, value)) return i;
            return -1;
        }
    }
}

namespace DevExpress.XtraEditors.Repository
{
    public enum CalendarView { Default, Classic, Vista, TouchUI, Fluent }

    public class RepositoryItem : Component, ISupportInitialize
    {
        /// <summary>The editor these properties belong to.</summary>
        public Control Owner { get; internal set; }
        bool readOnly;
        public virtual bool ReadOnly
        {
            get { return readOnly; }
            // For an owner that is neither a text box nor a combo box, read-only disables the
            // control, whereas DevExpress keeps a read-only editor enabled.
            set { readOnly = value; var t = Owner as TextBoxBase; if (t != null) t.ReadOnly = value; else if (Owner != null && !(Owner is ComboBox)) Owner.Enabled = !value; }
        }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public AppearanceObject AppearanceFocused { get; } = new AppearanceObject();
        public AppearanceObject AppearanceDisabled { get; } = new AppearanceObject();
        public AppearanceObject AppearanceReadOnly { get; } = new AppearanceObject();
        public AppearanceObject AppearanceDropDown { get; } = new AppearanceObject();
        public AppearanceObject AppearanceItemSelected { get; } = new AppearanceObject();
        public bool AutoHeight { get; set; } = true;
        public bool AllowFocused { get; set; } = true;
        public BorderStyles BorderStyle { get; set; }
        public string NullText { get; set; } = "";
        public string NullValuePrompt { get; set; } = "";
        public bool NullValuePromptShowForEmptyValue { get; set; }
        public FormatInfo DisplayFormat { get; } = new FormatInfo();
        public FormatInfo EditFormat { get; } = new FormatInfo();
        public Padding Padding { get; set; }
        public void BeginInit() { }
        public void EndInit() { }
    }

    public class RepositoryItemTextEdit : RepositoryItem
    {
        public MaskProperties Mask { get; } = new MaskProperties();
        public bool UseMaskAsDisplayFormat { get { return Mask.UseMaskAsDisplayFormat; } set { Mask.UseMaskAsDisplayFormat = value; } }
        TextBox Box { get { return Owner as TextBox; } }
        char passwordChar;
        public char PasswordChar { get { return passwordChar; } set { passwordChar = value; if (Box != null) Box.PasswordChar = value; } }
        public bool UseSystemPasswordChar { get { return Box != null && Box.UseSystemPasswordChar; } set { if (Box != null) Box.UseSystemPasswordChar = value; } }
        /// <summary>
        /// A zero or negative value is ignored, and the getter reads 0 when there is no owner; in
        /// DevExpress, 0 means no limit.
        /// </summary>
        public int MaxLength { get { return Box != null ? Box.MaxLength : 0; } set { if (Box != null && value > 0) Box.MaxLength = value; } }
        /// <summary>
        /// CharacterCasing is only stored and never reaches the text box, unlike DevExpress, which
        /// converts the text as it is typed.
        /// </summary>
        public CharacterCasing CharacterCasing { get; set; }
        public bool AllowNullInput { get; set; }
    }

    public class RepositoryItemButtonEdit : RepositoryItemTextEdit
    {
        public EditorButtonCollection Buttons { get; } = new EditorButtonCollection();
        TextEditStyles textEditStyle;
        public TextEditStyles TextEditStyle
        {
            get { return textEditStyle; }
            set
            {
                textEditStyle = value; var c = Owner as ComboBox; if (c == null) return;
                c.DropDownStyle = value == TextEditStyles.Standard ? ComboBoxStyle.DropDown : ComboBoxStyle.DropDownList;
                (c as DevExpress.XtraEditors.ComboBoxEdit)?.ApplyPending();
            }
        }
        public event ButtonPressedEventHandler ButtonClick;
        internal void RaiseButtonClick(object sender, EditorButton b) { ButtonClick?.Invoke(sender, new ButtonPressedEventArgs(b)); }
    }

    public class RepositoryItemPopupBase : RepositoryItemButtonEdit
    {
        public bool ShowDropDown { get; set; } = true;
        public int DropDownRows { get; set; } = 7;
        public Size PopupFormSize { get; set; }
        public bool ShowPopupCloseButton { get; set; } = true;
        public bool ImmediatePopup { get; set; }
    }

    public class RepositoryItemComboBox : RepositoryItemPopupBase
    {
        public ComboBoxItemCollection Items { get; } = new ComboBoxItemCollection();
        public bool Sorted { get; set; }
        public bool AutoComplete { get; set; } = true;
        public bool CaseSensitiveSearch { get; set; }
    }

    public class RepositoryItemDateEdit : RepositoryItemPopupBase
    {
        public RepositoryItemDateEdit CalendarTimeProperties { get { return calendarTime ?? (calendarTime = new RepositoryItemDateEdit(true)); } }
        RepositoryItemDateEdit calendarTime;
        public RepositoryItemDateEdit() { }
        RepositoryItemDateEdit(bool nested) { }
        public CalendarView CalendarView { get; set; }
        public DefaultBoolean VistaDisplayMode { get; set; }
        public DefaultBoolean CalendarTimeEditing { get; set; }
        public DefaultBoolean VistaEditTime { get; set; }
        /// <summary>
        /// MinValue and MaxValue are only stored, so dates outside them are not refused here,
        /// unlike DevExpress.
        /// </summary>
        public DateTime MinValue { get; set; }
        public DateTime MaxValue { get; set; }
        public string EditMask { get { return Mask.EditMask; } set { Mask.EditMask = value; } }
    }

    public class RepositoryItemCheckEdit : RepositoryItem
    {
        /// <summary>
        /// With no owner, a caption that is set is dropped and reads back as empty, unlike
        /// DevExpress, which keeps it on the properties object.
        /// </summary>
        public string Caption { get { return Owner?.Text ?? ""; } set { if (Owner != null) Owner.Text = value; } }
        public HorzAlignment GlyphAlignment { get; set; }
    }

    public class RepositoryItemPictureEdit : RepositoryItem
    {
        PictureSizeMode sizeMode;
        public PictureSizeMode SizeMode
        {
            get { return sizeMode; }
            set
            {
                sizeMode = value; var p = Owner as PictureBox;
                // Squeeze maps to Zoom, so small pictures are enlarged here, whereas DevExpress
                // Squeeze shows them at their own size; StretchHorizontal and StretchVertical both
                // stretch in both directions here.
                if (p != null) p.SizeMode = value == PictureSizeMode.Clip ? PictureBoxSizeMode.Normal : value == PictureSizeMode.Zoom || value == PictureSizeMode.Squeeze ? PictureBoxSizeMode.Zoom : PictureBoxSizeMode.StretchImage;
            }
        }
        public CameraMenuItemVisibility ShowCameraMenuItem { get; set; }
        public bool ShowMenu { get; set; } = true;
        public ContentAlignment PictureAlignment { get; set; } = ContentAlignment.MiddleCenter;
        public bool ShowZoomSubMenu { get; set; }
        public float ZoomAccelerationFactor { get; set; } = 1;
        public AppearanceObject InitialImageOptions { get; } = new AppearanceObject();
        public PictureStoreMode PictureStoreMode { get; set; }
    }
    public enum PictureStoreMode { Default, Image, ByteArray }

    public class RepositoryItemMemoEdit : RepositoryItemTextEdit
    {
        public ScrollBars ScrollBars { get; set; } = ScrollBars.Vertical;
        public bool WordWrap { get; set; } = true;
        public bool AcceptsTab { get; set; }
    }

    public class RepositoryItemRadioGroup : RepositoryItem
    {
        public RadioGroupItemCollection Items { get; } = new RadioGroupItemCollection();
        public int Columns { get; set; }
        public DevExpress.XtraEditors.RadioGroupItemsLayout ItemsLayout { get; set; }
        public HorzAlignment GlyphAlignment { get; set; }
        public bool EnableFocusRect { get; set; }
    }

    public class RepositoryItemMarqueeProgressBar : RepositoryItem
    {
        public int MarqueeAnimationSpeed { get; set; } = 100;
        public bool ShowTitle { get; set; }
        public bool ProgressAnimationMode { get; set; }
    }

    public class RepositoryItemHyperLinkEdit : RepositoryItemTextEdit { }

    public class RepositoryItemCheckedComboBoxEdit : RepositoryItemPopupBase
    {
        public CheckedListBoxItemCollection Items { get; } = new CheckedListBoxItemCollection();
        public char SeparatorChar { get; set; } = ',';
        public bool SelectAllItemVisible { get; set; } = true;
        public string SelectAllItemCaption { get; set; } = "(Select All)";
        public bool AllowMultiSelect { get; set; }
        public object DataSource { get; set; }
        public string DisplayMember { get; set; } = "";
        public string ValueMember { get; set; } = "";
    }

    public class RepositoryItemSearchLookUpEdit : RepositoryItemPopupBase
    {
        object dataSource;
        /// <summary>The rows to choose from; the owning editor lists them once they are set.</summary>
        public object DataSource { get { return dataSource; } set { dataSource = value; (Owner as DevExpress.XtraEditors.SearchLookUpEdit)?.Bind(); } }
        public string DisplayMember { get; set; } = "";
        public string ValueMember { get; set; } = "";
        public DevExpress.XtraGrid.Views.Grid.GridView PopupView { get; set; }
    }

    public class RepositoryItemSearchControl : RepositoryItemButtonEdit
    {
        public bool ShowClearButton { get; set; } = true;
        public bool ShowSearchButton { get; set; } = true;
        public int FindDelay { get; set; } = 1000;
        public object Client { get; set; }
    }

    public class ClearButton : EditorButton { public ClearButton() : base(ButtonPredefines.Clear) { } }
    public class SearchButton : EditorButton { public SearchButton() : base(ButtonPredefines.Search) { } }
}

namespace DevExpress.XtraEditors.Controls
{
    public class ListBoxItem
    {
        public object Value { get; set; }
    }

    public class CheckedListBoxItem : ListBoxItem
    {
        public CheckedListBoxItem() { }
        public CheckedListBoxItem(object value) { Value = value; }
        public CheckedListBoxItem(object value, string description) { Value = value; Description = description; }
        public CheckedListBoxItem(object value, bool isChecked) { Value = value; CheckState = isChecked ? CheckState.Checked : CheckState.Unchecked; }
        public string Description { get; set; }
        public CheckState CheckState { get; set; }
        public bool Enabled { get; set; } = true;
        public override string ToString() { return Description ?? Convert.ToString(Value); }
    }

    public class CheckedListBoxItemCollection : Collection<CheckedListBoxItem>
    {
        public void Add(object value) { base.Add(value as CheckedListBoxItem ?? new CheckedListBoxItem(value)); }
        public void Add(object value, bool isChecked) { base.Add(new CheckedListBoxItem(value, isChecked)); }
        public void AddRange(object[] items) { foreach (var i in items) Add(i); }
        public void AddRange(CheckedListBoxItem[] items) { foreach (var i in items) base.Add(i); }
    }
}
