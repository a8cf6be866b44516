// Stand-in for DevExpress.XtraTab, .XtraSplashScreen, .XtraPivotGrid, .XtraRichEdit and .Utils.Filtering
// (DevExpress WinForms suite, not served): a tab control, a splash manager that shows a plain form
// and forwards commands to it, and the few other members NorriRia sets.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.Utils;

namespace DevExpress.XtraTab
{
    public class XtraTabPage : TabPage
    {
        public XtraTabPage() { Appearance = new PageAppearance(this); }
        public PageAppearance Appearance { get; }
        public Image Image { get; set; }
        public bool PageVisible { get; set; } = true;
        public DefaultBoolean ShowCloseButton { get; set; }
    }
    public class PageAppearance
    {
        public PageAppearance(Control owner) { PageClient = new AppearanceObject(owner); }
        public AppearanceObject Header { get; } = new AppearanceObject();
        public AppearanceObject HeaderActive { get; } = new AppearanceObject();
        public AppearanceObject PageClient { get; }
    }

    public class XtraTabControl : TabControl, ISupportInitialize
    {
        public XtraTabPage SelectedTabPage { get { return SelectedTab as XtraTabPage; } set { SelectedTab = value; } }
        public int SelectedTabPageIndex { get { return SelectedIndex; } set { SelectedIndex = value; } }
        public new AppearanceObject Appearance { get; } = new AppearanceObject();
        public AppearanceObject AppearancePage { get; } = new AppearanceObject();
        public DevExpress.LookAndFeel.UserLookAndFeel LookAndFeel { get; } = new DevExpress.LookAndFeel.UserLookAndFeel(null);
        public void BeginInit() { }
        public void EndInit() { }
    }
}

namespace DevExpress.XtraSplashScreen
{
    /// <summary>A splash form; commands sent through the manager reach ProcessCommand.</summary>
    public class SplashScreen : DevExpress.XtraEditors.XtraForm
    {
        public SplashScreen() { FormBorderStyle = FormBorderStyle.None; StartPosition = FormStartPosition.CenterScreen; ShowInTaskbar = false; TopMost = true; }
        public virtual void ProcessCommand(Enum cmd, object arg) { }
    }

    /// <summary>Made while its parent form is on screen (not from the designer), it shows a plain form of the
    /// given type until CloseWaitForm; commands reach that form's ProcessCommand.</summary>
    public class SplashScreenManager : Component
    {
        Form form;
        public SplashScreenManager(Form parentForm, Type splashFormType, bool useFadeIn, bool useFadeOut)
        {
            if (parentForm == null || !parentForm.Visible) return;
            form = (Form)Activator.CreateInstance(splashFormType);
            form.Show(parentForm);
            form.Refresh();
        }
        public int ClosingDelay { get; set; }
        public bool IsSplashFormVisible => form != null;
        public void CloseWaitForm() { if (form != null) { form.Close(); form.Dispose(); form = null; } }
        public void SendCommand(Enum cmd, object arg) { (form as SplashScreen)?.ProcessCommand(cmd, arg); form?.Refresh(); }
    }
}

namespace DevExpress.XtraPivotGrid
{
    public class PivotGridOptionsView { public int FilterSeparatorBarPadding { get; set; } }
    /// <summary>An empty pivot grid; nothing fills it in NorriRia.</summary>
    public class PivotGridControl : DataGridView, ISupportInitialize
    {
        public PivotGridOptionsView OptionsView { get; } = new PivotGridOptionsView();
        public new void BeginInit() { }
        public new void EndInit() { }
    }
}

namespace DevExpress.XtraRichEdit
{
    public static class RichEditControlCompatibility
    {
        public static bool LoadHyperlinkAsField { get; set; }
    }
}

namespace DevExpress.Utils.Filtering
{
    public class FilteringUIContext : Component
    {
        public FilteringUIContext() { }
        public FilteringUIContext(IContainer container) { container?.Add(this); }
        public object Client { get; set; }
    }
}
