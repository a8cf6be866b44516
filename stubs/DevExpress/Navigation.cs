// Stand-in for DevExpress.XtraBars and DevExpress.XtraBars.Navigation (DevExpress WinForms suite, not served):
// a tile bar of buttons raising ItemClick, and a frame that shows one of its pages.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraEditors;

namespace DevExpress.XtraBars
{
    public class ItemClickEventArgs : EventArgs
    {
        public ItemClickEventArgs(object item) { Item = item; }
        public object Item { get; }
    }
}

namespace DevExpress.XtraBars.Navigation
{
    public enum TileBarItemSize { Default, Medium, Wide, Large }
    public enum SelectionColorMode { Default, UseItemBackColor, BorderColor }

    public class TileItemAppearances
    {
        public AppearanceObject Normal { get; } = new AppearanceObject();
        public AppearanceObject Hovered { get; } = new AppearanceObject();
        public AppearanceObject Selected { get; } = new AppearanceObject();
        public AppearanceObject Pressed { get; } = new AppearanceObject();
    }
    public class TileBarDropDownOptions
    {
        public DefaultBoolean AutoHeight { get; set; }
        public Color BeakColor { get; set; }
    }

    public class TileBarItem : Component
    {
        public List<TileItemElement> Elements { get; } = new List<TileItemElement>();
        public TileItemAppearances AppearanceItem { get; } = new TileItemAppearances();
        public TileBarDropDownOptions DropDownOptions { get; } = new TileBarDropDownOptions();
        public TileBarItemSize ItemSize { get; set; }
        public string Name { get; set; }
        public int Id { get; set; }
        public bool Visible { get; set; } = true;
        public SuperToolTip SuperTip { get; set; }
        public string Text { get { return string.Join(" ", Elements.Select(e => e.Text)); } }
        public event TileItemClickEventHandler ItemClick;
        internal void RaiseClick() { ItemClick?.Invoke(this, new TileItemEventArgs(this)); }
    }

    public class TileBarGroup : Component
    {
        public List<TileBarItem> Items { get; } = new List<TileBarItem>();
        public string Name { get; set; }
        public string Text { get; set; }
    }

    /// <summary>Shows the visible items of its groups as buttons, in order.</summary>
    public class TileBar : FlowLayoutPanel
    {
        public TileBar() { WrapContents = false; AutoScroll = true; }
        public List<TileBarGroup> Groups { get; } = new List<TileBarGroup>();
        public bool AllowDrag { get; set; }
        public bool AllowSelectedItem { get; set; }
        public AppearanceObject AppearanceGroupText { get; } = new AppearanceObject();
        public TileItemAppearances AppearanceItem { get; } = new TileItemAppearances();
        public AppearanceObject AppearanceText { get; } = new AppearanceObject();
        public TileBarDropDownOptions DropDownOptions { get; } = new TileBarDropDownOptions();
        public int MaxId { get; set; }
        public Padding ItemPadding { get; set; }
        public TileControlScrollMode ScrollMode { get; set; }
        public int SelectionBorderWidth { get; set; }
        public SelectionColorMode SelectionColorMode { get; set; }
        public bool ShowGroupText { get; set; }
        public int WideTileWidth { get; set; } = 200;
        TileBarItem selected;
        public TileBarItem SelectedItem
        {
            get { return selected; }
            set { if (selected == value) return; selected = value; SelectedItemChanged?.Invoke(this, new TileItemEventArgs(value)); }
        }
        public event TileItemClickEventHandler SelectedItemChanged;
        /// <summary>
        /// Buttons are built only once, when the control is first created, from the groups' visible
        /// items at that moment, so items added, removed or hidden later never show; DevExpress's
        /// tile bar instead follows its groups as they change.
        /// </summary>
        protected override void OnCreateControl()
        {
            base.OnCreateControl();
            foreach (var item in Groups.SelectMany(g => g.Items).Where(i => i.Visible))
            {
                var it = item; var el = it.Elements.FirstOrDefault();
                // Every button is WideTileWidth wide whatever its ItemSize, and only the first
                // element's image is used, unlike DevExpress, which sizes each tile by its
                // ItemSize.
                var b = new Button { Text = it.Text, Image = el?.ImageOptions.Image, TextImageRelation = TextImageRelation.ImageBeforeText, Width = WideTileWidth, Height = Math.Max(60, MinimumSize.Height - Padding.Vertical - 8), FlatStyle = FlatStyle.Flat };
                if (!it.AppearanceItem.Normal.BackColor.IsEmpty) { b.BackColor = it.AppearanceItem.Normal.BackColor; b.ForeColor = Color.White; }
                b.Click += (s, e) => { if (AllowSelectedItem) SelectedItem = it; it.RaiseClick(); };
                Controls.Add(b);
            }
        }
    }

    public class NavigationPageBase : Panel
    {
        public string Caption { get; set; }
    }
    public class NavigationPage : NavigationPageBase { }

    /// <summary>Shows only its selected page, filling the frame.</summary>
    public class NavigationFrame : Panel, ISupportInitialize
    {
        public List<NavigationPageBase> Pages { get; } = new List<NavigationPageBase>();
        NavigationPageBase selectedPage;
        public NavigationPageBase SelectedPage
        {
            get { return selectedPage; }
            set
            {
                selectedPage = value;
                foreach (var p in Pages) { p.Dock = DockStyle.Fill; p.Visible = p == value; }
            }
        }
        public int SelectedPageIndex { get { return Pages.IndexOf(selectedPage); } set { if (value >= 0 && value < Pages.Count) SelectedPage = Pages[value]; } }
        public void BeginInit() { }
        public void EndInit() { SelectedPage = selectedPage; }
        public new Padding Padding { get { return base.Padding; } set { base.Padding = value; } }
    }
}
