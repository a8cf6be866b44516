// Stand-in for DevExpress.Utils, .LookAndFeel, .Skins, .UserSkins and .Data (DevExpress WinForms suite, not served):
// plain holders for the options, appearances and tool tips that NorriRia's designer code sets.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace DevExpress.Utils
{
    public enum DefaultBoolean { True, False, Default }
    public enum HorzAlignment { Default, Near, Center, Far }
    public enum VertAlignment { Default, Top, Center, Bottom }
    public enum WordWrap { Default, Wrap, NoWrap }
    public enum Trimming { Default, None, Character, Word, EllipsisCharacter, EllipsisWord, EllipsisPath }
    public enum HKeyPrefix { Default, None, Show, Hide }
    public enum FormatType { None, Numeric, DateTime, Custom }
    public enum Locations { Default, Left, Right, Top, Bottom }

    public class AppearanceOptions
    {
        public bool UseFont { get; set; }
        public bool UseForeColor { get; set; }
        public bool UseBackColor { get; set; }
        public bool UseBorderColor { get; set; }
        public bool UseTextOptions { get; set; }
        public bool UseImage { get; set; }
    }

    public class TextOptions
    {
        public HorzAlignment HAlignment { get; set; }
        public VertAlignment VAlignment { get; set; }
        public WordWrap WordWrap { get; set; }
        public Trimming Trimming { get; set; }
        public HKeyPrefix HotkeyPrefix { get; set; }
    }

    /// <summary>Font and colours; when it belongs to a control, what is set reaches that control.</summary>
    public class AppearanceObject
    {
        readonly Control owner;
        Font font; Color foreColor, backColor;
        public AppearanceObject() { }
        public AppearanceObject(Control owner) { this.owner = owner; }
        public Font Font { get { return font; } set { font = value; if (owner != null && value != null) owner.Font = value; } }
        public Color ForeColor { get { return foreColor; } set { foreColor = value; if (owner != null && !value.IsEmpty) owner.ForeColor = value; } }
        public Color BackColor { get { return backColor; } set { backColor = value; if (owner != null && !value.IsEmpty && value != Color.Transparent) owner.BackColor = value; } }
        public Color BackColor2 { get; set; }
        public int FontSizeDelta { get; set; }
        public FontStyle FontStyleDelta { get; set; }
        public Color BorderColor { get; set; }
        public Image Image { get; set; }
        public System.Drawing.Drawing2D.LinearGradientMode GradientMode { get; set; }
        public AppearanceOptions Options { get; } = new AppearanceOptions();
        public TextOptions TextOptions { get; } = new TextOptions();
    }

    public class FormatInfo
    {
        public FormatType FormatType { get; set; }
        public string FormatString { get; set; } = "";
        public string Format(object value)
        {
            if (value == null || value == DBNull.Value) return "";
            var f = value as IFormattable;
            return f != null && FormatString.Length > 0 ? f.ToString(FormatString, null) : value.ToString();
        }
    }

    public class KeyShortcut
    {
        public KeyShortcut(Keys key) { Key = key; }
        public Keys Key { get; }
    }

    public class BaseToolTipItem { }
    public class ToolTipItem : BaseToolTipItem
    {
        public string Text { get; set; }
        public int LeftIndent { get; set; }
        public Image Image { get; set; }
        public AppearanceObject Appearance { get; } = new AppearanceObject();
        public DevExpress.XtraEditors.ImageOptions ImageOptions { get; } = new DevExpress.XtraEditors.ImageOptions();
    }
    public class ToolTipTitleItem : ToolTipItem { }

    public class SuperToolTip
    {
        public System.Collections.Generic.List<BaseToolTipItem> Items { get; } = new System.Collections.Generic.List<BaseToolTipItem>();
        public override string ToString()
        {
            var parts = new System.Collections.Generic.List<string>();
            foreach (var i in Items) { var t = i as ToolTipItem; if (t != null && !string.IsNullOrEmpty(t.Text)) parts.Add(t.Text); }
            return string.Join(Environment.NewLine, parts);
        }
    }
}

namespace DevExpress.Utils.Behaviors
{
    public class BehaviorManager : Component, ISupportInitialize
    {
        public BehaviorManager() { }
        public BehaviorManager(IContainer container) { container?.Add(this); }
        public void BeginInit() { }
        public void EndInit() { }
    }
}

namespace DevExpress.LookAndFeel
{
    public enum LookAndFeelStyle { Flat, UltraFlat, Style3D, Office2003, Skin }

    public class UserLookAndFeel
    {
        public static UserLookAndFeel Default { get; } = new UserLookAndFeel(null);
        public UserLookAndFeel(object owner) { }
        public string SkinName { get; set; } = "";
        public LookAndFeelStyle Style { get; set; } = LookAndFeelStyle.Skin;
        public bool UseDefaultLookAndFeel { get; set; } = true;
    }

    public class DefaultLookAndFeel : Component
    {
        public DefaultLookAndFeel() { }
        public DefaultLookAndFeel(IContainer container) { container?.Add(this); }
        public UserLookAndFeel LookAndFeel { get { return UserLookAndFeel.Default; } }
        public bool EnableBonusSkins { get; set; }
    }
}

namespace DevExpress.Skins
{
    public class SkinManager
    {
        public static SkinManager Default { get; } = new SkinManager();
        /// <summary>
        /// Registers nothing in this stub, whereas DevExpress's SkinManager adds the skins held in
        /// the given assembly to those it can apply.
        /// </summary>
        public void RegisterAssembly(System.Reflection.Assembly assembly) { }
        /// <summary>
        /// Does nothing here, while DevExpress turns on skinned title bars and borders for its own
        /// forms after this call.
        /// </summary>
        public static void EnableFormSkins() { }
        /// <summary>
        /// Also empty in this stub, while DevExpress gives MDI child forms the same skinned frames.
        /// </summary>
        public static void EnableMdiFormSkins() { }
    }
}

namespace DevExpress.UserSkins
{
    public static class BonusSkins
    {
        /// <summary>
        /// Makes no skins available here, unlike DevExpress, where this registers the bonus skin
        /// set so those skin names can be chosen.
        /// </summary>
        public static void Register() { }
    }
}

namespace DevExpress.Data
{
    public enum ColumnSortOrder { None, Ascending, Descending }
    public enum CollectionChangeAction { Add, Remove, Refresh }

    public class SelectionChangedEventArgs : EventArgs
    {
        public SelectionChangedEventArgs(CollectionChangeAction action, int controllerRow) { Action = action; ControllerRow = controllerRow; }
        public CollectionChangeAction Action { get; }
        public int ControllerRow { get; }
    }
    public delegate void SelectionChangedEventHandler(object sender, SelectionChangedEventArgs e);
}
