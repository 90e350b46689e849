// Stand-in for the object canvas ActiveX control behind AxiObjectCanvasX, off Windows. It is
// registered for the wrapper's CLSID, so the ActiveX host stand-in creates it. It raises its click,
// mouse and key events through the connected sinks, uses the key that comes back (it shows the last
// key it got), and hands new OPC data through OnBeforeNewOPCData, then raises OnNewOPCData. It holds
// no drawing objects, so the Object events are not raised.
namespace iProfessionalLibrary
{
    using System;
    using System.Drawing;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    using System.Windows.Forms;
    using ActiveXHost;

    [Guid("8c3e5d70-4a1b-4f2e-9d6c-2b7a0e5f1c93")]
    public class iObjectCanvasX : Control, IiObjectCanvasX, IConnectionPointContainer
    {
        private readonly ConnectionPoint<IiObjectCanvasXEvents> events = new ConnectionPoint<IiObjectCanvasXEvents>();

        public iObjectCanvasX()
        {
            SetStyle(ControlStyles.Selectable, true);
            BackColor = Color.White;
        }

        /// <summary>The last key the control got, after the handlers had their say; 0 for none.</summary>
        public short LastKey { get; private set; }

        /// <summary>Takes new data for an OPC item: the handlers of OnBeforeNewOPCData may replace it.</summary>
        public object ReceiveOPCData(int index, object data)
        {
            events.Raise(s => s.OnBeforeNewOPCData(index, ref data));
            events.Raise(s => s.OnNewOPCData(index));
            return data;
        }

        void IConnectionPointContainer.EnumConnectionPoints(out IEnumConnectionPoints ppEnum) => events.EnumConnectionPoints(out ppEnum);

        void IConnectionPointContainer.FindConnectionPoint(ref Guid riid, out IConnectionPoint ppCP) => events.FindConnectionPoint(ref riid, out ppCP);

        private static short Button(MouseEventArgs e)
        {
            return (short) (e.Button == MouseButtons.Left ? 1 : e.Button == MouseButtons.Right ? 2 : e.Button == MouseButtons.Middle ? 4 : 0);
        }

        private static short Shift()
        {
            Keys keys = ModifierKeys;
            return (short) (((keys & Keys.Shift) != 0 ? 1 : 0) | ((keys & Keys.Control) != 0 ? 2 : 0) | ((keys & Keys.Alt) != 0 ? 4 : 0));
        }

        protected override void OnClick(EventArgs e)
        {
            base.OnClick(e);
            events.Raise(s => s.OnClick());
        }

        protected override void OnDoubleClick(EventArgs e)
        {
            base.OnDoubleClick(e);
            events.Raise(s => s.OnDblClick());
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            Focus();
            events.Raise(s => s.OnMouseDown(Button(e), Shift(), e.X, e.Y));
            events.Raise(s => s.OnMouseDownDisplay(Button(e), Shift(), e.X, e.Y));
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            events.Raise(s => s.OnMouseMove(Shift(), e.X, e.Y));
            events.Raise(s => s.OnMouseMoveDisplay(Shift(), e.X, e.Y));
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            events.Raise(s => s.OnMouseUp(Button(e), Shift(), e.X, e.Y));
            events.Raise(s => s.OnMouseUpDisplay(Button(e), Shift(), e.X, e.Y));
        }

        protected override void OnKeyDown(KeyEventArgs e)
        {
            base.OnKeyDown(e);
            short key = (short) e.KeyCode;
            events.Raise(s => s.OnKeyDown(ref key, Shift()));
        }

        protected override void OnKeyPress(KeyPressEventArgs e)
        {
            base.OnKeyPress(e);
            short key = (short) e.KeyChar;
            events.Raise(s => s.OnKeyPress(ref key));
            LastKey = key;
            Invalidate();
        }

        protected override void OnKeyUp(KeyEventArgs e)
        {
            base.OnKeyUp(e);
            short key = (short) e.KeyCode;
            events.Raise(s => s.OnKeyUp(ref key, Shift()));
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            string text = LastKey == 0 ? "Press a key" : "Key: " + (char) LastKey;
            TextRenderer.DrawText(e.Graphics, text, Font, ClientRectangle, ForeColor, TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter);
        }
    }
}
