// Stand-in for the Iocomp plot control wrapper (AxiPlotLibrary.AxiPlotX) and the iPlotLibrary
// enumerations that the SCADA Plot screen uses. An ordinary Windows Forms control, no COM: it draws
// each channel's points, has a toolbar with a Resume button, and a data cursor placed by a click,
// whose hint goes through OnDataCursorCustomizeHint.
namespace iPlotLibrary
{
    using System.Collections.Generic;

    public enum TxiPlotDataCursorStyle
    {
        ipcsValueXY,
        ipcsDeltaX,
        ipcsDeltaY
    }

    public enum TxiPlotTrackingStyle
    {
        iptsExpand,
        iptsScrollPage
    }

    public enum TxiPlotToolBarButtonType
    {
        iptbbtResume
    }

    public class iPlotObjectX
    {
        public bool PopupEnabled { get; set; } = true;
    }

    public class iPlotChannelX : iPlotObjectX
    {
        internal readonly List<double> X = new List<double>();
        internal readonly List<double> Y = new List<double>();
        internal System.Action Changed;

        public string Name { get; set; }

        public int Count => X.Count;

        public double GetX(int index) => X[index];

        public double GetY(int index) => Y[index];

        public void AddXY(double x, double y)
        {
            X.Add(x);
            Y.Add(y);
            Changed?.Invoke();
        }
    }

    public class iPlotXAxisX : iPlotObjectX
    {
        public double Span { get; set; } = 100;
        public TxiPlotTrackingStyle TrackingStyle { get; set; } = TxiPlotTrackingStyle.iptsScrollPage;
    }

    public class iPlotYAxisX : iPlotObjectX
    {
        public double Span { get; set; } = 100;
    }

    public class iPlotDataCursorX : iPlotObjectX
    {
        public TxiPlotDataCursorStyle Style { get; set; }
        public string ChannelName { get; set; } = "<All>";
    }
}

namespace AxiPlotLibrary
{
    using System;
    using System.ComponentModel;
    using System.Drawing;
    using System.Linq;
    using System.Windows.Forms;
    using iPlotLibrary;

    public class IiPlotXEvents_OnDataCursorCustomizeHintEvent
    {
        public int index;

        /// <summary>The hint; a handler may replace it.</summary>
        public string aText;

        public IiPlotXEvents_OnDataCursorCustomizeHintEvent(int index, string aText)
        {
            this.index = index;
            this.aText = aText;
        }
    }

    public class IiPlotXEvents_OnToolBarButtonClickEvent
    {
        public int index;

        public TxiPlotToolBarButtonType buttonType;

        public IiPlotXEvents_OnToolBarButtonClickEvent(int index, TxiPlotToolBarButtonType buttonType)
        {
            this.index = index;
            this.buttonType = buttonType;
        }
    }

    public delegate void IiPlotXEvents_OnDataCursorCustomizeHintEventHandler(object sender, IiPlotXEvents_OnDataCursorCustomizeHintEvent e);

    public delegate void IiPlotXEvents_OnToolBarButtonClickEventHandler(object sender, IiPlotXEvents_OnToolBarButtonClickEvent e);

    public class AxiPlotX : Control, ISupportInitialize
    {
        private const int ToolBarHeight = 24;
        private static readonly Color[] ChannelColors = { Color.Red, Color.Blue, Color.Green, Color.DarkOrange };
        private readonly iPlotChannelX[] channels = new iPlotChannelX[4];
        private readonly iPlotXAxisX xAxis = new iPlotXAxisX();
        private readonly iPlotYAxisX yAxis = new iPlotYAxisX();
        private readonly iPlotDataCursorX dataCursor = new iPlotDataCursorX();
        private readonly iPlotObjectX dataView = new iPlotObjectX();
        private readonly iPlotObjectX toolBar = new iPlotObjectX();
        private readonly Rectangle resumeButton = new Rectangle(4, 2, 70, ToolBarHeight - 4);
        private PointF? lastCursor;
        private PointF? cursor;
        private string hint;

        public AxiPlotX()
        {
            SetStyle(ControlStyles.ResizeRedraw | ControlStyles.OptimizedDoubleBuffer | ControlStyles.AllPaintingInWmPaint, true);
            BackColor = Color.White;
            for (int i = 0; i < channels.Length; i++)
            {
                channels[i] = new iPlotChannelX { Name = "Channel " + (i + 1), Changed = Invalidate };
            }
        }

        public event IiPlotXEvents_OnDataCursorCustomizeHintEventHandler OnDataCursorCustomizeHint;

        public event IiPlotXEvents_OnToolBarButtonClickEventHandler OnToolBarButtonClick;

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public AxHost.State OcxState { get; set; }

        public iPlotChannelX Channel(int index) => channels[index];

        /// <summary>
        /// The index is ignored, so every index gives the one X axis, and YAxis, DataCursor,
        /// DataView and ToolBar do the same; in iPlot each index names its own axis or object.
        /// </summary>
        public iPlotXAxisX XAxis(int index) => xAxis;

        public iPlotYAxisX YAxis(int index) => yAxis;

        public iPlotDataCursorX DataCursor(int index) => dataCursor;

        public iPlotObjectX DataView(int index) => dataView;

        public iPlotObjectX ToolBar(int index) => toolBar;

        /// <summary>The hint the data cursor shows, as the OnDataCursorCustomizeHint handlers left it.</summary>
        public string DataCursorHint => hint;

        public void DisableAllTracking()
        {
        }

        public void ClearAllData()
        {
            foreach (iPlotChannelX channel in channels)
            {
                channel.X.Clear();
                channel.Y.Clear();
            }
            cursor = lastCursor = null;
            hint = null;
            Invalidate();
        }

        public void BeginInit()
        {
        }

        public void EndInit()
        {
        }

        private Rectangle PlotArea => new Rectangle(40, ToolBarHeight + 4, Math.Max(1, ClientSize.Width - 48), Math.Max(1, ClientSize.Height - ToolBarHeight - 24));

        /// <summary>ScrollPage shows the last Span of X, Expand all of it.</summary>
        private void XRange(out double min, out double max)
        {
            double last = channels.Where(c => c.X.Count > 0).Select(c => c.X.Last()).DefaultIfEmpty(0).Max();
            if (xAxis.TrackingStyle == TxiPlotTrackingStyle.iptsScrollPage)
            {
                max = Math.Max(last, xAxis.Span);
                min = max - xAxis.Span;
            }
            else
            {
                min = channels.Where(c => c.X.Count > 0).Select(c => c.X.First()).DefaultIfEmpty(0).Min();
                max = Math.Max(last, min + 1);
            }
        }

        private PointF ToScreen(double x, double y, double min, double max)
        {
            Rectangle area = PlotArea;
            return new PointF((float) (area.Left + (x - min) / (max - min) * area.Width),
                              (float) (area.Bottom - y / (yAxis.Span == 0 ? 1 : yAxis.Span) * area.Height));
        }

        protected override void OnMouseClick(MouseEventArgs e)
        {
            base.OnMouseClick(e);
            if (resumeButton.Contains(e.Location))
            {
                OnToolBarButtonClick?.Invoke(this, new IiPlotXEvents_OnToolBarButtonClickEvent(0, TxiPlotToolBarButtonType.iptbbtResume));
            }
            else if (PlotArea.Contains(e.Location))
            {
                double min, max;
                XRange(out min, out max);
                Rectangle area = PlotArea;
                PlaceDataCursor(min + (e.X - area.Left) * (max - min) / area.Width);
            }
        }

        /// <summary>Puts the data cursor on the point nearest x of its channel and computes its hint by Style.</summary>
        public void PlaceDataCursor(double x)
        {
            iPlotChannelX channel = channels.FirstOrDefault(c => c.X.Count > 0 && (dataCursor.ChannelName == "<All>" || c.Name == dataCursor.ChannelName));
            if (channel == null)
            {
                return;
            }
            int nearest = Enumerable.Range(0, channel.X.Count).OrderBy(i => Math.Abs(channel.X[i] - x)).First();
            lastCursor = cursor;
            cursor = new PointF((float) channel.X[nearest], (float) channel.Y[nearest]);
            string text;
            switch (dataCursor.Style)
            {
                case TxiPlotDataCursorStyle.ipcsDeltaX:
                    text = (cursor.Value.X - (lastCursor ?? cursor).Value.X).ToString();
                    break;
                case TxiPlotDataCursorStyle.ipcsDeltaY:
                    text = (cursor.Value.Y - (lastCursor ?? cursor).Value.Y).ToString();
                    break;
                default:
                    text = cursor.Value.X + ", " + cursor.Value.Y;
                    break;
            }
            IiPlotXEvents_OnDataCursorCustomizeHintEvent args = new IiPlotXEvents_OnDataCursorCustomizeHintEvent(0, text);
            OnDataCursorCustomizeHint?.Invoke(this, args);
            hint = args.aText;
            Invalidate();
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            Graphics g = e.Graphics;
            g.FillRectangle(SystemBrushes.Control, 0, 0, ClientSize.Width, ToolBarHeight);
            ControlPaint.DrawButton(g, resumeButton, ButtonState.Normal);
            TextRenderer.DrawText(g, "Resume", Font, resumeButton, Color.Black, TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter);
            Rectangle area = PlotArea;
            g.DrawRectangle(Pens.Black, area);
            double min, max;
            XRange(out min, out max);
            TextRenderer.DrawText(g, "0", Font, new Point(4, area.Bottom - 8), Color.Black);
            TextRenderer.DrawText(g, yAxis.Span.ToString(), Font, new Point(4, area.Top), Color.Black);
            TextRenderer.DrawText(g, min.ToString("0"), Font, new Point(area.Left, area.Bottom + 2), Color.Black);
            TextRenderer.DrawText(g, max.ToString("0"), Font, new Point(area.Right - 40, area.Bottom + 2), Color.Black);
            g.SetClip(area);
            for (int c = 0; c < channels.Length; c++)
            {
                iPlotChannelX channel = channels[c];
                PointF[] points = Enumerable.Range(0, channel.X.Count).Where(i => channel.X[i] >= min && channel.X[i] <= max)
                    .Select(i => ToScreen(channel.X[i], channel.Y[i], min, max)).ToArray();
                using (Pen pen = new Pen(ChannelColors[c], 1.5f))
                {
                    if (points.Length > 1)
                    {
                        g.DrawLines(pen, points);
                    }
                }
            }
            if (cursor != null)
            {
                PointF at = ToScreen(cursor.Value.X, cursor.Value.Y, min, max);
                g.DrawLine(Pens.Magenta, at.X, area.Top, at.X, area.Bottom);
                TextRenderer.DrawText(g, hint, Font, new Point((int) at.X + 4, area.Top + 4), Color.Magenta);
            }
            g.ResetClip();
        }
    }
}
