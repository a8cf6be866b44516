// Stand-in for DevExpress.XtraCharts (DevExpress WinForms suite, not served): ChartControl is a
// System.Windows.Forms.DataVisualization Chart that plots its XtraCharts series, legend, titles and
// annotations on that chart.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Imaging;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Utils;
using DV = System.Windows.Forms.DataVisualization.Charting;

namespace DevExpress.XtraCharts
{
    public enum ViewType { Bar, StackedBar, Point, Line, StepLine, Spline, Area, StackedArea, Pie, Doughnut, Stock, CandleStick }
    public enum ScaleType { Qualitative, Numerical, DateTime, Auto }
    public enum DateTimeMeasureUnit { Millisecond, Second, Minute, Hour, Day, Week, Month, Quarter, Year }
    public enum LegendAlignmentVertical { Top, TopOutside, Center, Bottom, BottomOutside }
    public enum LegendAlignmentHorizontal { Left, LeftOutside, Center, Right, RightOutside }
    public enum LegendDirection { TopToBottom, BottomToTop, LeftToRight, RightToLeft }
    public enum AnnotationConnectorStyle { Line, Tail, NotchedArrow, Arrow, None }
    public enum ShapeKind { Rectangle, RoundedRectangle, Ellipse }
    public enum DockCorner { LeftTop, RightTop, LeftBottom, RightBottom }

    public class SeriesPoint
    {
        public SeriesPoint() { }
        public SeriesPoint(object argument, params double[] values) { Argument = argument; Values = values ?? new double[0]; }
        public SeriesPoint(DateTime argument, params double[] values) : this((object)argument, values) { }
        public SeriesPoint(double argument, params double[] values) : this((object)argument, values) { }
        public object Argument { get; set; }
        public double[] Values { get; set; } = new double[0];
        public DateTime DateTimeArgument { get { return Argument is DateTime ? (DateTime)Argument : Convert.ToDateTime(Argument); } }
        public double NumericalArgument { get { return Convert.ToDouble(Argument); } }
        public object Tag { get; set; }
        public Color Color { get; set; }
    }

    public class SeriesPointCollection : Collection<SeriesPoint>
    {
        internal Action Changed;
        public void AddRange(SeriesPoint[] points) { foreach (var p in points) Add(p); }
        protected override void InsertItem(int index, SeriesPoint item) { base.InsertItem(index, item); Changed?.Invoke(); }
        protected override void RemoveItem(int index) { base.RemoveItem(index); Changed?.Invoke(); }
        protected override void ClearItems() { base.ClearItems(); Changed?.Invoke(); }
    }

    public class Series
    {
        public Series() : this("", ViewType.Line) { }
        public Series(string name, ViewType viewType) { Name = name; ViewType = viewType; Points.Changed = () => Owner?.Invalidate(); }
        internal ChartControl Owner;
        public string Name { get; set; }
        /// <summary>
        /// Changing this or any other series property repaints nothing by itself; only changes to
        /// Points or to the chart's Series collection call Invalidate, where DevExpress redraws on
        /// any property change.
        /// </summary>
        public ViewType ViewType { get; set; }
        public SeriesPointCollection Points { get; } = new SeriesPointCollection();
        public ScaleType ArgumentScaleType { get; set; } = ScaleType.Auto;
        public ScaleType ValueScaleType { get; set; } = ScaleType.Numerical;
        /// <summary>Rows that give the points: ArgumentDataMember names the argument field, ValueDataMembers the value fields.</summary>
        public object DataSource { get; set; }
        public string ArgumentDataMember { get; set; } = "";
        public List<string> ValueDataMembers { get; } = new List<string>();
        public bool Visible { get; set; } = true;
        /// <summary>
        /// ShowInLegend, LabelsVisibility and LegendText are read nowhere: each visible series
        /// shows in the legend under its Name and no point labels are drawn, unlike DevExpress.
        /// </summary>
        public DefaultBoolean ShowInLegend { get; set; }
        public DefaultBoolean LabelsVisibility { get; set; }
        public string LegendText { get; set; }
        public Color Color { get; set; }

        internal IEnumerable<SeriesPoint> AllPoints()
        {
            if (DataSource == null || ValueDataMembers.Count == 0) return Points;
            var rows = DataSource is System.Data.DataTable ? ((System.Data.DataTable)DataSource).Rows.Cast<object>() : ((System.Collections.IEnumerable)DataSource).Cast<object>();
            return rows.Select(r => new SeriesPoint(DevExpress.XtraGrid.Views.Base.ColumnView.FieldValue(r, ArgumentDataMember),
                ValueDataMembers.Select(v => { var x = DevExpress.XtraGrid.Views.Base.ColumnView.FieldValue(r, v); return x == null ? double.NaN : Convert.ToDouble(x); }).ToArray()));
        }
    }

    public class SeriesCollection : Collection<Series>
    {
        readonly ChartControl owner;
        internal SeriesCollection(ChartControl owner) { this.owner = owner; }
        public Series this[string name] { get { return this.FirstOrDefault(s => s.Name == name); } }
        public new int Add(Series series) { base.Add(series); return Count - 1; }
        public void AddRange(Series[] series) { foreach (var s in series) Add(s); }
        protected override void InsertItem(int index, Series item) { item.Owner = owner; base.InsertItem(index, item); owner.Invalidate(); }
        protected override void RemoveItem(int index) { base.RemoveItem(index); owner.Invalidate(); }
        protected override void ClearItems() { base.ClearItems(); owner.Invalidate(); }
    }

    public class WholeRange
    {
        public bool Auto { get; set; } = true;
        public bool AlwaysShowZeroLevel { get; set; } = true;
    }
    public class DateTimeScaleOptions { public DateTimeMeasureUnit MeasureUnit { get; set; } = DateTimeMeasureUnit.Day; public DateTimeMeasureUnit GridAlignment { get; set; } = DateTimeMeasureUnit.Day; }
    public class AxisTitle { public string Text { get; set; } public DefaultBoolean Visibility { get; set; } }
    public class Axis
    {
        public DateTimeScaleOptions DateTimeScaleOptions { get; } = new DateTimeScaleOptions();
        public WholeRange WholeRange { get; } = new WholeRange();
        public AxisTitle Title { get; } = new AxisTitle();
        public bool Visible { get; set; } = true;
    }

    public class Diagram { }
    public class XYDiagram : Diagram
    {
        public Axis AxisX { get; } = new Axis();
        public Axis AxisY { get; } = new Axis();
        public bool EnableAxisXZooming { get; set; }
        public bool EnableAxisYZooming { get; set; }
        public bool EnableAxisXScrolling { get; set; }
        public bool EnableAxisYScrolling { get; set; }
        /// <summary>
        /// Rotated, and the axes' Visible and DateTimeScaleOptions, are read nowhere, so the chart
        /// is never rotated and its axes are not hidden, unlike DevExpress.
        /// </summary>
        public bool Rotated { get; set; }
    }

    public class Legend
    {
        public DefaultBoolean Visibility { get; set; } = DefaultBoolean.Default;
        public LegendAlignmentVertical AlignmentVertical { get; set; }
        public LegendAlignmentHorizontal AlignmentHorizontal { get; set; } = LegendAlignmentHorizontal.RightOutside;
        public LegendDirection Direction { get; set; }
        /// <summary>
        /// Direction and UseCheckBoxes are read nowhere: the DataVisualization legend keeps its own
        /// layout and has no check boxes for hiding series, unlike DevExpress.
        /// </summary>
        public bool UseCheckBoxes { get; set; }
    }

    public class ChartTitle
    {
        public string Text { get; set; } = "";
        public Font Font { get; set; }
        public Color TextColor { get; set; }
    }
    public class ChartTitleCollection : Collection<ChartTitle>
    {
        internal Action Changed;
        protected override void InsertItem(int index, ChartTitle item) { base.InsertItem(index, item); Changed?.Invoke(); }
        protected override void RemoveItem(int index) { base.RemoveItem(index); Changed?.Invoke(); }
    }

    public class RectanglePadding { public int Left { get; set; } public int Top { get; set; } public int Right { get; set; } public int Bottom { get; set; } }
    public class BorderOptions { public DefaultBoolean Visibility { get; set; } public Color Color { get; set; } public int Thickness { get; set; } = 1; }

    public class AnnotationShapePosition { }
    public class FreePosition : AnnotationShapePosition { public DockCorner DockCorner { get; set; } public object DockTarget { get; set; } }
    public class RelativePosition : AnnotationShapePosition { public double ConnectorLength { get; set; } public double Angle { get; set; } }
    public class AnnotationAnchorPoint { }
    public class SeriesPointAnchorPoint : AnnotationAnchorPoint
    {
        public SeriesPointAnchorPoint() { }
        public SeriesPointAnchorPoint(SeriesPoint point) { SeriesPoint = point; }
        public SeriesPoint SeriesPoint { get; set; }
    }
    public class ChartAnchorPoint : AnnotationAnchorPoint { public int X { get; set; } public int Y { get; set; } }

    public class Annotation
    {
        public string Name { get; set; }
        public int Width { get; set; }
        public int Height { get; set; }
        public bool AutoSize { get; set; } = true;
        public RectanglePadding Padding { get; } = new RectanglePadding();
        public Color BackColor { get; set; }
        public bool RuntimeMoving { get; set; }
        public bool RuntimeResizing { get; set; }
        public bool RuntimeRotation { get; set; }
        public BorderOptions Border { get; } = new BorderOptions();
        /// <summary>
        /// ConnectorStyle, ShapeKind, ShapePosition, Angle, Border and Padding are read nowhere: an
        /// image annotation goes to the chart's top left when plotted and to the plot area's top
        /// right when drawn, and a text annotation is placed only by a SeriesPoint anchor, unlike
        /// DevExpress, which places shapes as set.
        /// </summary>
        public AnnotationConnectorStyle ConnectorStyle { get; set; }
        public ShapeKind ShapeKind { get; set; }
        public bool Visible { get; set; } = true;
        public AnnotationShapePosition ShapePosition { get; set; } = new FreePosition();
        public AnnotationAnchorPoint AnchorPoint { get; set; } = new ChartAnchorPoint();
        public double Angle { get; set; }
    }
    public class TextAnnotation : Annotation
    {
        public TextAnnotation() { }
        public TextAnnotation(string name, string text) { Name = name; Text = text; }
        public string Text { get; set; }
        public Color TextColor { get; set; }
        public Font Font { get; set; }
    }
    public class ImageAnnotation : Annotation { public Image Image { get; set; } }

    public class AnnotationCollection : Collection<Annotation>
    {
        internal Action Changed;
        public ImageAnnotation AddImageAnnotation(string name, Image image) { var a = new ImageAnnotation { Name = name, Image = image }; Add(a); return a; }
        protected override void InsertItem(int index, Annotation item) { base.InsertItem(index, item); Changed?.Invoke(); }
    }

    /// <summary>Plots the XtraCharts model on the DataVisualization chart it is, each time it paints.</summary>
    public class ChartControl : DV.Chart, ISupportInitialize
    {
        public ChartControl()
        {
            Series = new SeriesCollection(this);
            Titles.Changed = Invalidate; Annotations.Changed = Invalidate; AnnotationRepository.Changed = Invalidate;
        }
        public new SeriesCollection Series { get; }
        public Diagram Diagram { get; set; } = new XYDiagram();
        public Legend Legend { get; } = new Legend();
        public new ChartTitleCollection Titles { get; } = new ChartTitleCollection();
        public new AnnotationCollection Annotations { get; } = new AnnotationCollection();
        public AnnotationCollection AnnotationRepository { get; } = new AnnotationCollection();
        /// <summary>
        /// Read nowhere: a series plots its own DataSource or its Points, unlike DevExpress, where
        /// a series without its own DataSource takes the chart's.
        /// </summary>
        public object DataSource { get; set; }
        /// <summary>
        /// PaletteName, AppearanceName and LookAndFeel change nothing: series without a Color take
        /// DataVisualization's default colours when plotted and a fixed seven-colour palette when
        /// drawn, unlike DevExpress.
        /// </summary>
        public string PaletteName { get; set; }
        public string AppearanceName { get; set; }
        public DevExpress.LookAndFeel.UserLookAndFeel LookAndFeel { get; } = new DevExpress.LookAndFeel.UserLookAndFeel(null);
        /// <summary>
        /// BeginInit and EndInit do nothing, so each change made between them invalidates the
        /// control as it is made instead of being deferred to EndInit as in DevExpress.
        /// </summary>
        public void BeginInit() { }
        public void EndInit() { }

        public void ExportToImage(System.IO.Stream stream, ImageFormat format) { if (Plot()) SaveImage(stream, ToChartFormat(format)); else using (var b = DrawnImage()) b.Save(stream, format); }
        public void ExportToImage(string fileName, ImageFormat format) { if (Plot()) SaveImage(fileName, ToChartFormat(format)); else using (var b = DrawnImage()) b.Save(fileName, format); }
        Bitmap DrawnImage() { var b = new Bitmap(Math.Max(Width, 1), Math.Max(Height, 1)); using (var g = Graphics.FromImage(b)) Draw(g); return b; }
        /// <summary>
        /// Any format but JPEG, BMP or GIF, such as TIFF or EMF, is saved as PNG when the chart can
        /// plot, whereas DevExpress writes the format asked for; when it can't plot, Bitmap.Save
        /// writes the asked format.
        /// </summary>
        static DV.ChartImageFormat ToChartFormat(ImageFormat f)
        {
            return f.Equals(ImageFormat.Jpeg) ? DV.ChartImageFormat.Jpeg : f.Equals(ImageFormat.Bmp) ? DV.ChartImageFormat.Bmp : f.Equals(ImageFormat.Gif) ? DV.ChartImageFormat.Gif : DV.ChartImageFormat.Png;
        }
        /// <summary>Chart layout files are the DataVisualization chart's own serialization.</summary>
        public void SaveToFile(string fileName) { Plot(); Serializer.Save(fileName); }
        /// <summary>
        /// Loads only into the DataVisualization chart: the XtraCharts Series, Titles and
        /// Annotations keep their state, and the next Plot replaces the loaded series, legends,
        /// titles and annotations with them, unlike DevExpress, whose layout restores its own
        /// model.
        /// </summary>
        public void LoadFromFile(string fileName) { Serializer.Load(fileName); }

        protected override void OnPaint(PaintEventArgs e) { if (Plot()) base.OnPaint(e); else Draw(e.Graphics); }

        /// <summary>Draws the series with GDI+ where the runtime's DataVisualization chart cannot (Mono leaves it unimplemented).</summary>
        void Draw(Graphics g)
        {
            g.Clear(BackColor.IsEmpty ? Color.White : BackColor);
            var series = Series.Where(s => s.Visible).Select(s => new { s, pts = s.AllPoints().Where(p => p.Values.Length > 0).ToList() }).ToList();
            Func<SeriesPoint, int, double> xOf = (p, i) => p.Argument is DateTime ? ((DateTime)p.Argument).ToOADate() : p.Argument is double || p.Argument is int ? Convert.ToDouble(p.Argument) : i;
            int top = 10 + Titles.Count * 22 + (Legend.Visibility != DefaultBoolean.False ? 20 : 0);
            var area = new Rectangle(60, top, Math.Max(10, Width - 80), Math.Max(10, Height - top - 40));
            float y0 = 10;
            foreach (var t in Titles) { using (var f = t.Font ?? new Font(Font.FontFamily, 11)) g.DrawString(t.Text, f, Brushes.Black, Width / 2f - g.MeasureString(t.Text, f).Width / 2, y0); y0 += 22; }
            g.DrawRectangle(Pens.Gray, area);
            var all = series.SelectMany(x => x.pts.Select((p, i) => new { x = xOf(p, i), p })).ToList();
            if (all.Count == 0) return;
            double xmin = all.Min(a => a.x), xmax = all.Max(a => a.x), ymin = all.Min(a => a.p.Values.Min()), ymax = all.Max(a => a.p.Values.Max());
            if ((Diagram as XYDiagram)?.AxisY.WholeRange.AlwaysShowZeroLevel == true) { ymin = Math.Min(ymin, 0); ymax = Math.Max(ymax, 0); }
            // Bars stand side by side in a slot around each argument: the x axis gains half a slot at each end.
            var bars = series.Where(x => x.s.ViewType == ViewType.Bar).ToList();
            int slots = bars.Count == 0 ? 0 : bars.Max(b => b.pts.Count);
            double pad = slots == 0 ? 0 : slots == 1 ? 0.5 : (xmax - xmin) / (slots - 1) / 2;
            double lo = xmin - pad, hi = Math.Max(xmax + pad, lo + 1);
            if (ymax == ymin) ymax = ymin + 1;
            Func<double, double, PointF> at = (x, y) => new PointF(area.Left + (float)((x - lo) / (hi - lo) * area.Width), area.Bottom - (float)((y - ymin) / (ymax - ymin) * area.Height));
            float zero = at(lo, Math.Min(Math.Max(0, ymin), ymax)).Y, barWidth = slots == 0 ? 0 : area.Width * 0.8f / slots / bars.Count;
            bool dates = all.All(a => a.p.Argument is DateTime);
            g.DrawString(ymax.ToString("G5"), Font, Brushes.Black, 2, area.Top); g.DrawString(ymin.ToString("G5"), Font, Brushes.Black, 2, area.Bottom - 12);
            g.DrawString(dates ? DateTime.FromOADate(xmin).ToShortDateString() : xmin.ToString("G5"), Font, Brushes.Black, area.Left, area.Bottom + 4);
            var right = dates ? DateTime.FromOADate(xmax).ToShortDateString() : xmax.ToString("G5");
            g.DrawString(right, Font, Brushes.Black, area.Right - g.MeasureString(right, Font).Width, area.Bottom + 4);
            var palette = new[] { Color.SteelBlue, Color.OrangeRed, Color.SeaGreen, Color.Goldenrod, Color.MediumPurple, Color.Teal, Color.Crimson };
            float lx = area.Left;
            for (int k = 0; k < series.Count; k++)
            {
                var s = series[k];
                using (var pen = new Pen(s.s.Color.IsEmpty ? palette[k % palette.Length] : s.s.Color, 1.5f))
                {
                    var line = s.pts.Select((p, i) => at(xOf(p, i), p.Values[0])).ToArray();
                    if (s.s.ViewType == ViewType.Bar)
                        using (var brush = new SolidBrush(pen.Color))
                            foreach (var p in line) g.FillRectangle(brush, p.X + (bars.IndexOf(s) - bars.Count / 2f) * barWidth, Math.Min(p.Y, zero), barWidth, Math.Abs(p.Y - zero));
                    else if (s.pts.Any(p => p.Values.Length > 1)) for (int i = 0; i < s.pts.Count; i++) g.DrawLine(pen, at(xOf(s.pts[i], i), s.pts[i].Values.Min()), at(xOf(s.pts[i], i), s.pts[i].Values.Max()));
                    else if (line.Length > 1) g.DrawLines(pen, line);
                    else if (line.Length == 1) g.DrawEllipse(pen, line[0].X - 2, line[0].Y - 2, 4, 4);
                    if (Legend.Visibility != DefaultBoolean.False) { g.DrawLine(pen, lx, y0 + 8, lx + 16, y0 + 8); g.DrawString(s.s.Name, Font, Brushes.Black, lx + 20, y0); lx += 40 + g.MeasureString(s.s.Name ?? "", Font).Width; }
                }
                foreach (var a in Annotations.Concat(AnnotationRepository).OfType<TextAnnotation>().Where(a => a.Visible))
                {
                    var sp = (a.AnchorPoint as SeriesPointAnchorPoint)?.SeriesPoint;
                    int i = sp == null ? -1 : s.s.Points.IndexOf(sp);
                    if (i < 0) continue;
                    var pt = at(xOf(sp, i), sp.Values[0]);
                    using (var b = new SolidBrush(a.TextColor.IsEmpty ? Color.Black : a.TextColor)) g.DrawString(a.Text, Font, b, pt.X, pt.Y - 28);
                    g.DrawLine(Pens.Gray, pt.X, pt.Y, pt.X, pt.Y - 14);
                }
            }
            foreach (var a in Annotations.OfType<ImageAnnotation>().Where(a => a.Visible && a.Image != null)) g.DrawImage(a.Image, area.Right - (a.Width > 0 ? a.Width : a.Image.Width), area.Top, a.Width > 0 ? a.Width : a.Image.Width, a.Height > 0 ? a.Height : a.Image.Height);
        }

        static DV.SeriesChartType ToChartType(ViewType v)
        {
            switch (v)
            {
                case ViewType.Bar: return DV.SeriesChartType.Column;
                case ViewType.StackedBar: return DV.SeriesChartType.StackedColumn;
                case ViewType.Point: return DV.SeriesChartType.Point;
                case ViewType.StepLine: return DV.SeriesChartType.StepLine;
                case ViewType.Spline: return DV.SeriesChartType.Spline;
                case ViewType.Area: return DV.SeriesChartType.Area;
                case ViewType.StackedArea: return DV.SeriesChartType.StackedArea;
                case ViewType.Pie: return DV.SeriesChartType.Pie;
                case ViewType.Doughnut: return DV.SeriesChartType.Doughnut;
                case ViewType.Stock: return DV.SeriesChartType.Stock;
                case ViewType.CandleStick: return DV.SeriesChartType.Candlestick;
                default: return DV.SeriesChartType.Line;
            }
        }

        bool plotting, unplottable;
        /// <summary>Builds the DataVisualization model; false where the runtime does not implement it.</summary>
        bool Plot()
        {
            if (unplottable) return false;
            if (plotting) return true;
            plotting = true;
            try
            {
                if (ChartAreas.Count == 0) ChartAreas.Add(new DV.ChartArea("Default"));
                var area = ChartAreas[0];
                var xy = Diagram as XYDiagram;
                if (xy != null)
                {
                    area.CursorX.IsUserSelectionEnabled = xy.EnableAxisXZooming;
                    area.CursorY.IsUserSelectionEnabled = xy.EnableAxisYZooming;
                    area.AxisX.ScrollBar.Enabled = xy.EnableAxisXScrolling;
                    area.AxisY.ScrollBar.Enabled = xy.EnableAxisYScrolling;
                    area.AxisY.IsStartedFromZero = xy.AxisY.WholeRange.AlwaysShowZeroLevel;
                    area.AxisX.Title = xy.AxisX.Title.Text ?? ""; area.AxisY.Title = xy.AxisY.Title.Text ?? "";
                }
                base.Series.Clear();
                foreach (var s in Series.Where(s => s.Visible))
                {
                    var dv = new DV.Series(string.IsNullOrEmpty(s.Name) ? "Series" + base.Series.Count : s.Name) { ChartType = ToChartType(s.ViewType), ChartArea = area.Name };
                    if (!s.Color.IsEmpty) dv.Color = s.Color;
                    var pts = s.AllPoints().ToList();
                    if (pts.Count > 0 && pts.All(p => p.Argument is DateTime)) dv.XValueType = DV.ChartValueType.DateTime;
                    if (pts.Count > 0) dv.YValuesPerPoint = Math.Max(1, pts.Max(p => p.Values.Length));
                    foreach (var p in pts)
                    {
                        var ys = p.Values.Select(v => (object)v).ToArray();
                        if (p.Argument is DateTime || p.Argument is double || p.Argument is int) dv.Points.AddXY(p.Argument, ys.Length == 0 ? new object[] { double.NaN } : ys);
                        else { int i = dv.Points.AddY(ys.Length == 0 ? new object[] { double.NaN } : ys); dv.Points[i].AxisLabel = Convert.ToString(p.Argument); }
                    }
                    base.Series.Add(dv);
                }
                base.Legends.Clear();
                if (Legend.Visibility != DefaultBoolean.False)
                {
                    var lg = new DV.Legend("Default");
                    lg.Docking = Legend.AlignmentVertical == LegendAlignmentVertical.Top || Legend.AlignmentVertical == LegendAlignmentVertical.TopOutside ? DV.Docking.Top
                        : Legend.AlignmentVertical == LegendAlignmentVertical.Bottom || Legend.AlignmentVertical == LegendAlignmentVertical.BottomOutside ? DV.Docking.Bottom : DV.Docking.Right;
                    lg.Alignment = Legend.AlignmentHorizontal == LegendAlignmentHorizontal.Center ? StringAlignment.Center : Legend.AlignmentHorizontal.ToString().StartsWith("Left") ? StringAlignment.Near : StringAlignment.Far;
                    base.Legends.Add(lg);
                }
                base.Titles.Clear();
                foreach (var t in Titles) { var dt = new DV.Title(t.Text); if (t.Font != null) dt.Font = t.Font; if (!t.TextColor.IsEmpty) dt.ForeColor = t.TextColor; base.Titles.Add(dt); }
                base.Annotations.Clear();
                foreach (var a in Annotations.Concat(AnnotationRepository).Where(a => a.Visible))
                {
                    DV.Annotation dva;
                    var img = a as ImageAnnotation;
                    if (img != null)
                    {
                        if (img.Image == null) continue;
                        string key = img.Name ?? "image" + Images.Count;
                        if (Images.IndexOf(key) < 0) Images.Add(new DV.NamedImage(key, img.Image));
                        dva = new DV.ImageAnnotation { Image = key, X = 1, Y = 1 };
                    }
                    else
                    {
                        var t = (TextAnnotation)a;
                        var ca = new DV.CalloutAnnotation { Text = t.Text ?? "", ForeColor = t.TextColor.IsEmpty ? Color.Black : t.TextColor };
                        if (!t.BackColor.IsEmpty) ca.BackColor = t.BackColor;
                        var sp = (t.AnchorPoint as SeriesPointAnchorPoint)?.SeriesPoint;
                        var owner = sp == null ? null : Series.FirstOrDefault(s => s.Points.Contains(sp));
                        if (owner != null && base.Series.IndexOf(owner.Name) >= 0)
                        {
                            int i = owner.Points.IndexOf(sp);
                            var dvs = base.Series[owner.Name];
                            if (i < dvs.Points.Count) ca.AnchorDataPoint = dvs.Points[i];
                        }
                        ca.AllowMoving = t.RuntimeMoving;
                        dva = ca;
                    }
                    dva.Name = a.Name ?? "annotation" + base.Annotations.Count;
                    if (base.Annotations.FindByName(dva.Name) == null) base.Annotations.Add(dva);
                }
            }
            catch (NotImplementedException) { unplottable = true; }
            finally { plotting = false; }
            return !unplottable;
        }
    }
}

namespace DevExpress.XtraCharts.Wizard
{
    /// <summary>Lets the user edit the chart's properties in a property grid.</summary>
    public class ChartWizard : Form
    {
        public ChartWizard(DevExpress.XtraCharts.ChartControl chart)
        {
            Text = "Chart Designer"; Width = 420; Height = 560; StartPosition = FormStartPosition.CenterParent;
            // Shows the control's properties, the DataVisualization chart's own among them, in one
            // grid rather than DevExpress's step-by-step Chart Wizard.
            Controls.Add(new PropertyGrid { Dock = DockStyle.Fill, SelectedObject = chart });
            FormClosed += (s, e) => chart.Invalidate();
        }
    }
}
