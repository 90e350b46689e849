/*
 * Declares the slider's event delegates and argument classes, plus the sink that turns each
 * event-interface callback from the control into a call on the wrapper's matching RaiseOn method.
 * Each callback packs its parameters into a new argument object, or a plain EventArgs when it has
 * none, and passes the wrapper as sender. Where the callback has ref parameters, the sink copies
 * key or data back from the argument object after the handlers run, so handlers can change what
 * the control receives. That write-back is why the argument classes expose public fields. The sink
 * keeps no state other than its parent wrapper.
 */
namespace AxisDigitalLibrary
{
    using System;
    using System.Runtime.InteropServices;

    /// <summary>
    /// Each delegate here carries one of the argument classes below; callbacks without data get a
    /// plain EventArgs from the multicaster instead of a class here.
    /// </summary>
    public delegate void IiSwitchSliderXEvents_OnKeyPressEventHandler(object sender, IiSwitchSliderXEvents_OnKeyPressEvent e);

    public delegate void IiSwitchSliderXEvents_OnMouseDownEventHandler(object sender, IiSwitchSliderXEvents_OnMouseDownEvent e);

    public delegate void IiSwitchSliderXEvents_OnMouseMoveEventHandler(object sender, IiSwitchSliderXEvents_OnMouseMoveEvent e);

    public delegate void IiSwitchSliderXEvents_OnMouseUpEventHandler(object sender, IiSwitchSliderXEvents_OnMouseUpEvent e);

    public delegate void IiSwitchSliderXEvents_OnKeyDownEventHandler(object sender, IiSwitchSliderXEvents_OnKeyDownEvent e);

    public delegate void IiSwitchSliderXEvents_OnKeyUpEventHandler(object sender, IiSwitchSliderXEvents_OnKeyUpEvent e);

    public delegate void IiSwitchSliderXEvents_OnNewOPCDataEventHandler(object sender, IiSwitchSliderXEvents_OnNewOPCDataEvent e);

    public delegate void IiSwitchSliderXEvents_OnBeforeNewOPCDataEventHandler(object sender, IiSwitchSliderXEvents_OnBeforeNewOPCDataEvent e);

    //--------------------------------------------------------

    /// <summary>
    /// Event arguments for event iSwitchSliderXEvents_OnKeyPressEvent. A handler may overwrite the
    /// key; the multicaster returns it to the control.
    /// </summary>
    public class IiSwitchSliderXEvents_OnKeyPressEvent
    {
        /// <summary>
        /// The field holds a copy of the control's value; OnKeyPress reads it back after the
        /// handlers, so a handler that sets 97 to 65 makes the control receive 65.
        /// </summary>
        public short key;

        public IiSwitchSliderXEvents_OnKeyPressEvent(short key)
        {
            this.key = key;
        }
    }

    //--------------------------------------------------------

    /// <summary>
    /// Event arguments for event iSwitchSliderXEvents_OnMouseDownEvent.
    /// </summary>
    public class IiSwitchSliderXEvents_OnMouseDownEvent
    {
        public short button;

        /// <summary>
        /// Copied through unchanged; nothing in this file reads or interprets the value.
        /// </summary>
        public short shift;

        public int x;

        public int y;

        public IiSwitchSliderXEvents_OnMouseDownEvent(short button, short shift, int x, int y)
        {
            this.button = button;
            this.shift = shift;
            this.x = x;
            this.y = y;
        }
    }

    //--------------------------------------------------------

    /// <summary>
    /// Event arguments for event iSwitchSliderXEvents_OnMouseMoveEvent.
    /// </summary>
    public class IiSwitchSliderXEvents_OnMouseMoveEvent
    {
        public short shift;

        public int x;

        public int y;

        public IiSwitchSliderXEvents_OnMouseMoveEvent(short shift, int x, int y)
        {
            this.shift = shift;
            this.x = x;
            this.y = y;
        }
    }

    //--------------------------------------------------------

    /// <summary>
    /// Event arguments for event iSwitchSliderXEvents_OnMouseUpEvent.
    /// </summary>
    public class IiSwitchSliderXEvents_OnMouseUpEvent
    {
        public short button;

        public short shift;

        public int x;

        public int y;

        public IiSwitchSliderXEvents_OnMouseUpEvent(short button, short shift, int x, int y)
        {
            this.button = button;
            this.shift = shift;
            this.x = x;
            this.y = y;
        }
    }

    //--------------------------------------------------------

    /// <summary>
    /// Event arguments for event iSwitchSliderXEvents_OnKeyDownEvent.
    /// </summary>
    public class IiSwitchSliderXEvents_OnKeyDownEvent
    {
        /// <summary>
        /// OnKeyDown reads this field back after the handlers, so changing it reaches the control;
        /// a change to shift is dropped because the callback takes shift by value.
        /// </summary>
        public short key;

        public short shift;

        public IiSwitchSliderXEvents_OnKeyDownEvent(short key, short shift)
        {
            this.key = key;
            this.shift = shift;
        }
    }

    //--------------------------------------------------------

    /// <summary>
    /// Event arguments for event iSwitchSliderXEvents_OnKeyUpEvent.
    /// </summary>
    public class IiSwitchSliderXEvents_OnKeyUpEvent
    {
        /// <summary>
        /// As with key down, only key is copied back into the ref parameter; shift goes one way.
        /// </summary>
        public short key;

        public short shift;

        public IiSwitchSliderXEvents_OnKeyUpEvent(short key, short shift)
        {
            this.key = key;
            this.shift = shift;
        }
    }

    //--------------------------------------------------------

    /// <summary>
    /// Event arguments for event iSwitchSliderXEvents_OnNewOPCDataEvent.
    /// </summary>
    public class IiSwitchSliderXEvents_OnNewOPCDataEvent
    {
        /// <summary>
        /// Passed through exactly as the control gave it; no range check is made here.
        /// </summary>
        public int index;

        public IiSwitchSliderXEvents_OnNewOPCDataEvent(int index)
        {
            this.index = index;
        }
    }

    //--------------------------------------------------------

    /// <summary>
    /// Event arguments for event iSwitchSliderXEvents_OnBeforeNewOPCDataEvent. A handler may replace
    /// the data; the multicaster returns it to the control.
    /// </summary>
    public class IiSwitchSliderXEvents_OnBeforeNewOPCDataEvent
    {
        public int index;

        /// <summary>
        /// Handlers that mutate the referenced object change it in place; a handler that assigns
        /// another object, or null, reaches the control only through the copy back in
        /// OnBeforeNewOPCData.
        /// </summary>
        public object data;

        public IiSwitchSliderXEvents_OnBeforeNewOPCDataEvent(int index, object data)
        {
            this.index = index;
            this.data = data;
        }
    }

    //--------------------------------------------------------

    [ClassInterface(ClassInterfaceType.None)]
    public class AxiSwitchSliderXEventMulticaster : isDigitalLibrary.IiSwitchSliderXEvents
    {
        // Trampoline upward from native code to managed code.

        private AxiSwitchSliderX parent;

        /// <summary>
        /// parent is stored without a check, so a null parent makes every callback throw
        /// NullReferenceException when it raises the event.
        /// </summary>
        public AxiSwitchSliderXEventMulticaster(AxiSwitchSliderX parent)
        {
            this.parent = parent;
        }

        // Invoke the Event delegate (if non-null) in parent; the sender is the wrapper control.

        public virtual void OnPositionChange()
        {
            // A new EventArgs is made per call; handlers get no data from it.
            EventArgs eventArgs = new EventArgs();
            this.parent.RaiseOnOnPositionChange(this.parent, eventArgs);
        }

        public virtual void OnClick()
        {
            EventArgs eventArgs = new EventArgs();
            this.parent.RaiseOnOnClick(this.parent, eventArgs);
        }

        public virtual void OnDblClick()
        {
            EventArgs eventArgs = new EventArgs();
            this.parent.RaiseOnOnDblClick(this.parent, eventArgs);
        }

        public virtual void OnKeyPress(ref short key)
        {
            // The short is copied into the argument object, so handlers change only that copy
            // until the assignment below puts it into the ref parameter.
            IiSwitchSliderXEvents_OnKeyPressEvent eventArgs = new IiSwitchSliderXEvents_OnKeyPressEvent(key);
            this.parent.RaiseOnOnKeyPress(this.parent, eventArgs);
            // The handler's key goes back to the control through the ref parameter.
            key = eventArgs.key;
        }

        /// <summary>
        /// Mouse callbacks have no ref parameters, so anything handlers write into the argument
        /// fields stays in this object and never returns to the control.
        /// </summary>
        public virtual void OnMouseDown(short button, short shift, int x, int y)
        {
            IiSwitchSliderXEvents_OnMouseDownEvent eventArgs = new IiSwitchSliderXEvents_OnMouseDownEvent(button, shift, x, y);
            this.parent.RaiseOnOnMouseDown(this.parent, eventArgs);
        }

        public virtual void OnMouseMove(short shift, int x, int y)
        {
            IiSwitchSliderXEvents_OnMouseMoveEvent eventArgs = new IiSwitchSliderXEvents_OnMouseMoveEvent(shift, x, y);
            this.parent.RaiseOnOnMouseMove(this.parent, eventArgs);
        }

        public virtual void OnMouseUp(short button, short shift, int x, int y)
        {
            IiSwitchSliderXEvents_OnMouseUpEvent eventArgs = new IiSwitchSliderXEvents_OnMouseUpEvent(button, shift, x, y);
            this.parent.RaiseOnOnMouseUp(this.parent, eventArgs);
        }

        public virtual void OnKeyDown(ref short key, short shift)
        {
            IiSwitchSliderXEvents_OnKeyDownEvent eventArgs = new IiSwitchSliderXEvents_OnKeyDownEvent(key, shift);
            this.parent.RaiseOnOnKeyDown(this.parent, eventArgs);
            // Without this copy, a key changed by a handler would be lost, because eventArgs holds
            // its own copy of the short.
            key = eventArgs.key;
        }

        public virtual void OnKeyUp(ref short key, short shift)
        {
            IiSwitchSliderXEvents_OnKeyUpEvent eventArgs = new IiSwitchSliderXEvents_OnKeyUpEvent(key, shift);
            this.parent.RaiseOnOnKeyUp(this.parent, eventArgs);
            // Same write-back as key down; shift stays as the control sent it.
            key = eventArgs.key;
        }

        /// <summary>
        /// Forwarded on its own; this sink does not link it to OnPositionChange, and does not call
        /// either from the other.
        /// </summary>
        public virtual void OnPositionChangeUser()
        {
            EventArgs eventArgs = new EventArgs();
            this.parent.RaiseOnOnPositionChangeUser(this.parent, eventArgs);
        }

        /// <summary>
        /// Handlers receive only the index here; the data value itself comes only with
        /// OnBeforeNewOPCData.
        /// </summary>
        public virtual void OnNewOPCData(int index)
        {
            IiSwitchSliderXEvents_OnNewOPCDataEvent eventArgs = new IiSwitchSliderXEvents_OnNewOPCDataEvent(index);
            this.parent.RaiseOnOnNewOPCData(this.parent, eventArgs);
        }

        public virtual void OnBeforeNewOPCData(int index, ref object data)
        {
            IiSwitchSliderXEvents_OnBeforeNewOPCDataEvent eventArgs = new IiSwitchSliderXEvents_OnBeforeNewOPCDataEvent(index, data);
            this.parent.RaiseOnOnBeforeNewOPCData(this.parent, eventArgs);
            // The handler's data goes back to the control through the ref parameter.
            data = eventArgs.data;
        }

        /// <summary>
        /// Forwarded like the other parameterless callbacks; the order in which it arrives relative
        /// to the position-change callbacks is set by the control, not by this sink.
        /// </summary>
        public virtual void OnPositionChangeFinished()
        {
            EventArgs eventArgs = new EventArgs();
            this.parent.RaiseOnOnPositionChangeFinished(this.parent, eventArgs);
        }
    }
}
