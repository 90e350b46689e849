// Stand-ins for the Iocomp ActiveX control wrappers on the SCADA screens: the round LED
// (AxisDigitalLibrary.AxiLedRoundX) and the seven-segment display
// (AxisAnalogLibrary.AxiSevenSegmentAnalogX). Ordinary Windows Forms controls, no COM; OcxState keeps
// what the designers assign.
namespace AxisDigitalLibrary
{
    using System.ComponentModel;
    using System.Drawing;
    using System.Windows.Forms;

    /// <summary>A round LED, lit while Active.</summary>
    public class AxiLedRoundX : Control, ISupportInitialize
    {
        private bool active;

        public AxiLedRoundX()
        {
            SetStyle(ControlStyles.ResizeRedraw, true);
        }

        /// <summary>
        /// The stub only stores the assigned state and nothing reads it back, unlike AxHost, whose
        /// OcxState is loaded into the ActiveX control when that control is created.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public AxHost.State OcxState { get; set; }

        public bool Active
        {
            get { return active; }
            set
            {
                active = value;
                Invalidate();
            }
        }

        public void BeginInit()
        {
        }

        public void EndInit()
        {
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            int size = System.Math.Min(ClientSize.Width, ClientSize.Height) - 1;
            e.Graphics.FillEllipse(active ? Brushes.Lime : Brushes.DarkGreen, 0, 0, size, size);
            e.Graphics.DrawEllipse(Pens.Black, 0, 0, size, size);
        }
    }
}

namespace AxisAnalogLibrary
{
    using System;
    using System.ComponentModel;
    using System.Drawing;
    using System.Windows.Forms;

    /// <summary>A numeric display: Value drawn as digits with two decimals.</summary>
    public class AxiSevenSegmentAnalogX : Control, ISupportInitialize
    {
        private double value;

        public AxiSevenSegmentAnalogX()
        {
            SetStyle(ControlStyles.ResizeRedraw, true);
            BackColor = Color.Black;
            ForeColor = Color.Lime;
        }

        /// <summary>Raised when the display is clicked.</summary>
        public new event EventHandler OnClick;

        /// <summary>Raised whenever Value is set.</summary>
        public event EventHandler OnValueChange;

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public AxHost.State OcxState { get; set; }

        public double Value
        {
            get { return value; }
            set
            {
                this.value = value;
                Invalidate();
                OnValueChange?.Invoke(this, EventArgs.Empty);
            }
        }

        public void BeginInit()
        {
        }

        public void EndInit()
        {
        }

        protected override void OnMouseClick(MouseEventArgs e)
        {
            base.OnMouseClick(e);
            OnClick?.Invoke(this, EventArgs.Empty);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            using (Font digits = new Font(FontFamily.GenericMonospace, Math.Max(6, ClientSize.Height * 0.55f), FontStyle.Bold, GraphicsUnit.Pixel))
            {
                TextRenderer.DrawText(e.Graphics, value.ToString("0.00"), digits, ClientRectangle, ForeColor, TextFormatFlags.Right | TextFormatFlags.VerticalCenter);
            }
        }
    }
}
