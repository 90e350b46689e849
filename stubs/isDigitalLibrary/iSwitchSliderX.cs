// Stand-in for the switch-slider ActiveX control behind AxiSwitchSliderX, off Windows. It is
// registered for the wrapper's CLSID, so the ActiveX host stand-in creates it. It draws
// PositionLabelCount positions with their labels, holds the other properties, and moves Position on
// a click or an arrow key, raising OnPositionChangeUser, OnPositionChange and OnClick through the
// connected sinks. Members that nothing here calls throw NotSupportedException.
namespace isDigitalLibrary
{
    using System;
    using System.Drawing;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    using System.Windows.Forms;
    using ActiveXHost;

    [Guid("46b4aab4-2e6b-11d3-85bf-00105ac8b715")]
    public class iSwitchSliderX : Control, IiSwitchSliderX, IConnectionPointContainer
    {
        private readonly ConnectionPoint<IiSwitchSliderXEvents> events = new ConnectionPoint<IiSwitchSliderXEvents>();
        private string[] labels = { "Off", "On" };
        private int position;

        public iSwitchSliderX()
        {
            SetStyle(ControlStyles.Selectable | ControlStyles.ResizeRedraw, true);
            BackGroundColor = (uint) ColorTranslator.ToOle(SystemColors.Control);
            PointerColor = (uint) ColorTranslator.ToOle(Color.SteelBlue);
            PositionLabelActiveFontColor = (uint) ColorTranslator.ToOle(Color.White);
            PositionLabelInactiveFontColor = (uint) ColorTranslator.ToOle(Color.Black);
            KeyArrowStepSize = 1;
            ShowPositionLabels = true;
        }

        /// <summary>
        /// Of these properties, only Orientation, BackGroundColor, PointerColor,
        /// ShowPositionLabels, the two label font colours and KeyArrowStepSize change what the stub
        /// draws or does; the rest are only stored, while in the control they shape how the slider
        /// looks and behaves.
        /// </summary>
        public int EndsMargin { get; set; }
        public uint PointerIndicatorActiveColor { get; set; }
        public uint PointerIndicatorInactiveColor { get; set; }
        public TxiOrientation Orientation { get; set; }
        public TxiOrientationSide OrientationLabels { get; set; }
        public int PointerHeight { get; set; }
        public TxiSliderPointerStyle PointerStyle { get; set; }
        public int PointerWidth { get; set; }
        public uint TrackColor { get; set; }
        public TxiSliderTrackStyle TrackStyle { get; set; }
        public uint BackGroundColor { get; set; }
        public int PositionLabelMargin { get; set; }
        public stdole.IFontDisp PositionLabelInactiveFont { get; set; }
        public stdole.IFontDisp PositionLabelActiveFont { get; set; }
        public int PositionIndicatorSize { get; set; }
        public int PositionIndicatorMargin { get; set; }
        public uint PositionIndicatorColor { get; set; }
        public bool ShowPositionIndicators { get; set; }
        public bool ShowPositionLabels { get; set; }
        public TxiBevelStyle PositionIndicatorBevelStyle { get; set; }
        public bool ShowFocusRect { get; set; }
        public int KeyArrowStepSize { get; set; }
        /// <summary>
        /// Page Up and Page Down are not handled in this stub, so KeyPageStepSize is kept but never
        /// used.
        /// </summary>
        public int KeyPageStepSize { get; set; }
        public TxiBevelStyle BorderStyle { get; set; }
        public uint PositionLabelActiveFontColor { get; set; }
        public uint PositionLabelInactiveFontColor { get; set; }
        public stdole.IPictureDisp BackGroundPicture { get; set; }
        public TxiSwitchSliderIndicatorStyle PositionIndicatorStyle { get; set; }
        public bool Transparent { get; set; }
        public int UpdateFrameRate { get; set; }
        public int ComponentHandle { get; set; }
        public bool OptionSaveAllProperties { get; set; }
        public bool AutoFrameRate { get; set; }
        public bool AutoCenter { get; set; }
        public int OffsetX { get; set; }
        public int OffsetY { get; set; }
        public uint PointerColor { get; set; }
        public uint PointerHighLightColor { get; set; }
        public stdole.IPictureDisp PointerBitmap { get; set; }
        public bool ShowDisabledState { get; set; }
        public bool PointerFillEnabled { get; set; }
        public uint PointerFillColor { get; set; }

        public int PositionLabelCount => labels.Length;

        public int Position
        {
            get { return position; }
            set
            {
                SetPositionNoEvent(value);
                events.Raise(s => s.OnPositionChange());
            }
        }

        /// <summary>The labels, separated by commas; their number is PositionLabelCount.</summary>
        public string PositionLabels
        {
            get { return string.Join(",", labels); }
            set
            {
                labels = (value ?? "").Split(',');
                SetPositionNoEvent(position);
            }
        }

        public string GetPositionLabel(int index) => labels[index];

        public void SetPositionNoEvent(int value)
        {
            position = Math.Max(0, Math.Min(labels.Length - 1, value));
            Invalidate();
        }

        public void RepaintAll() => Invalidate();

        public void AboutBox() => MessageBox.Show("Switch slider (stand-in)");

        public void BeginUpdate() => SuspendLayout();

        public void EndUpdate() => ResumeLayout();

        public void Lock() => SuspendLayout();

        public void Unlock() => ResumeLayout();

        public void OPCItemActivate(int index) => throw new NotSupportedException();
        public void OPCItemDeactivate(int index) => throw new NotSupportedException();
        public string GetOPCItemComputerName(int index) => throw new NotSupportedException();
        public string GetOPCItemServerName(int index) => throw new NotSupportedException();
        public string GetOPCItemItemName(int index) => throw new NotSupportedException();
        public string GetOPCItemPropertyName(int index) => throw new NotSupportedException();
        public bool GetOPCItemAutoConnect(int index) => throw new NotSupportedException();
        public int GetOPCItemUpdateRate(int index) => throw new NotSupportedException();
        public void SetOPCItemComputerName(int index, string value) => throw new NotSupportedException();
        public void SetOPCItemServerName(int index, string value) => throw new NotSupportedException();
        public void SetOPCItemItemName(int index, string value) => throw new NotSupportedException();
        public void SetOPCItemPropertyName(int index, string value) => throw new NotSupportedException();
        public void SetOPCItemAutoConnect(int index, bool value) => throw new NotSupportedException();
        public void SetOPCItemUpdateRate(int index, int value) => throw new NotSupportedException();
        public void OPCItemLoaded(int index) => throw new NotSupportedException();
        public int GetObjectPointer() => throw new NotSupportedException();
        public object GetBytesJPEG(int compression, bool progressive) => throw new NotSupportedException();
        public void SavePropertiesToFile(string fileName) => throw new NotSupportedException();
        public void LoadPropertiesFromFile(string fileName) => throw new NotSupportedException();
        public void iPaintToDC(int x, int y, bool transparent, int dC) => throw new NotSupportedException();
        public void OPCItemUpdateResume(int index) => throw new NotSupportedException();
        public void OPCItemUpdateSuspend(int index) => throw new NotSupportedException();
        public object GetOPCItemData(int index) => throw new NotSupportedException();
        public short GetOPCItemQuality(int index) => throw new NotSupportedException();
        public double GetOPCItemTimeStamp(int index) => throw new NotSupportedException();
        public void SetOPCItemData(int index, object value) => throw new NotSupportedException();
        public bool GetOPCItemActive(int index) => throw new NotSupportedException();
        public string GetOPCItemGroupName(int index) => throw new NotSupportedException();
        public void SetOPCItemGroupName(int index, string value) => throw new NotSupportedException();
        public void OPCDeleteItem(int index) => throw new NotSupportedException();
        public void OPCItemActivateSuspend(int index) => throw new NotSupportedException();
        public object GetBytesPNG(int compression) => throw new NotSupportedException();
        public void SaveImageToPNG(string fileName, int compression) => throw new NotSupportedException();
        public object GetOPCItemDataNow(int index, ref short quality) => throw new NotSupportedException();
        public bool GetOPCItemUpdateSuspended(int index) => throw new NotSupportedException();
        public double GetOPCItemScalar(int index) => throw new NotSupportedException();
        public double GetOPCItemOffset(int index) => throw new NotSupportedException();
        public void SetOPCItemScalar(int index, double value) => throw new NotSupportedException();
        public void SetOPCItemOffset(int index, double value) => throw new NotSupportedException();
        public void ShowPropertyEditor() => throw new NotSupportedException();
        public void SaveImageToBitmap(string fileName) => throw new NotSupportedException();
        public void SaveImageToMetaFile(string fileName) => throw new NotSupportedException();
        public void SaveImageToJPEG(string fileName, int compression, bool progressive) => throw new NotSupportedException();
        public int OPCAddItem() => throw new NotSupportedException();
        public int OPCItemCount() => throw new NotSupportedException();
        public void OPCRemoveAllItems() => throw new NotSupportedException();

        void IConnectionPointContainer.EnumConnectionPoints(out IEnumConnectionPoints ppEnum) => events.EnumConnectionPoints(out ppEnum);

        void IConnectionPointContainer.FindConnectionPoint(ref Guid riid, out IConnectionPoint ppCP) => events.FindConnectionPoint(ref riid, out ppCP);

        private Rectangle PositionBounds(int index)
        {
            bool horizontal = Orientation == TxiOrientation.ioHorizontal;
            int extent = (horizontal ? ClientSize.Width : ClientSize.Height) / labels.Length;
            // The first position is at the bottom of a vertical slider and at the left of a horizontal one.
            return horizontal
                ? new Rectangle(index * extent, 0, extent, ClientSize.Height)
                : new Rectangle(0, ClientSize.Height - (index + 1) * extent, ClientSize.Width, extent);
        }

        private void MoveByUser(int value)
        {
            SetPositionNoEvent(value);
            events.Raise(s => s.OnPositionChangeUser());
            events.Raise(s => s.OnPositionChange());
            events.Raise(s => s.OnClick());
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            Focus();
            for (int i = 0; i < labels.Length; i++)
            {
                if (PositionBounds(i).Contains(e.Location))
                {
                    MoveByUser(i);
                }
            }
        }

        protected override bool IsInputKey(Keys keyData)
        {
            return keyData == Keys.Up || keyData == Keys.Down || keyData == Keys.Left || keyData == Keys.Right || base.IsInputKey(keyData);
        }

        protected override void OnKeyDown(KeyEventArgs e)
        {
            base.OnKeyDown(e);
            if (e.KeyCode == Keys.Up || e.KeyCode == Keys.Right)
            {
                MoveByUser(position + KeyArrowStepSize);
            }
            else if (e.KeyCode == Keys.Down || e.KeyCode == Keys.Left)
            {
                MoveByUser(position - KeyArrowStepSize);
            }
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            e.Graphics.Clear(ColorTranslator.FromOle((int) BackGroundColor));
            for (int i = 0; i < labels.Length; i++)
            {
                Rectangle box = PositionBounds(i);
                box.Inflate(-2, -2);
                bool active = i == position;
                if (active)
                {
                    using (Brush pointer = new SolidBrush(ColorTranslator.FromOle((int) PointerColor)))
                    {
                        e.Graphics.FillRectangle(pointer, box);
                    }
                }
                e.Graphics.DrawRectangle(Pens.Gray, box);
                if (ShowPositionLabels)
                {
                    Color color = ColorTranslator.FromOle((int) (active ? PositionLabelActiveFontColor : PositionLabelInactiveFontColor));
                    TextRenderer.DrawText(e.Graphics, labels[i], Font, box, color, TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter);
                }
            }
        }
    }
}
