/*
 * Wraps a native object canvas control hosted through AxHost and re-exposes its callbacks as .NET
 * events. The control calls the multicaster's interface methods. Each of these packs its arguments
 * into a small argument object and passes it to the matching internal Raise method on the wrapper,
 * which invokes whatever handlers are subscribed. CreateSink connects to the interface stored by
 * AttachInterfaces, so it relies on AxHost calling AttachInterfaces first; DetachSink later breaks
 * that connection. For callbacks with ref parameters, the value a handler leaves in the argument
 * object is copied back to the native caller.
 */
namespace AxiProfessionalLibrary
{
  using System;
  using System.ComponentModel;
  using System.Runtime.InteropServices;

  using System.Windows.Forms;

  //--------------------------------------------------------

  /// <summary>
  /// Event arguments for event iObjectCanvasXEvents_OnMouseDownEvent.
  /// </summary>
  public class IiObjectCanvasXEvents_OnMouseDownEvent
  {
    /// <summary>
    /// Mouse button code exactly as the native control passed it; no mapping to MouseButtons is
    /// done.
    /// </summary>
    public short button;

    /// <summary>
    /// Modifier-key state as the control passed it, stored without decoding.
    /// </summary>
    public short shift;

    /// <summary>
    /// Integer position, unlike the Display and Object variants, which carry double coordinates.
    /// </summary>
    public int x;

    public int y;

    /// <summary>
    /// Copies each argument into the public field of the same name, with no validation or
    /// conversion. These argument classes derive only from object, not EventArgs, so handlers
    /// receive them as plain data holders.
    /// </summary>
    public IiObjectCanvasXEvents_OnMouseDownEvent(short button, short shift, int x, int y)
    {
      this.button = button;
      this.shift = shift;
      this.x = x;
      this.y = y;
    }
  }

  //--------------------------------------------------------

  /// <summary>
  /// Event arguments for event iObjectCanvasXEvents_OnMouseMoveEvent.
  /// </summary>
  public class IiObjectCanvasXEvents_OnMouseMoveEvent
  {
    /// <summary>
    /// There is no button field because the move callback supplies only the shift state and
    /// position.
    /// </summary>
    public short shift;

    public int x;

    public int y;

    /// <summary>
    /// Stores the three values as given; a new instance is built for every move the control
    /// reports.
    /// </summary>
    public IiObjectCanvasXEvents_OnMouseMoveEvent(short shift, int x, int y)
    {
      this.shift = shift;
      this.x = x;
      this.y = y;
    }
  }

  //--------------------------------------------------------

  /// <summary>
  /// Event arguments for event iObjectCanvasXEvents_OnMouseUpEvent.
  /// </summary>
  public class IiObjectCanvasXEvents_OnMouseUpEvent
  {
    public short button;

    public short shift;

    public int x;

    public int y;

    /// <summary>
    /// Same layout as the mouse-down arguments; the values are copied once here and not read back
    /// by the control afterward.
    /// </summary>
    public IiObjectCanvasXEvents_OnMouseUpEvent(short button, short shift, int x, int y)
    {
      this.button = button;
      this.shift = shift;
      this.x = x;
      this.y = y;
    }
  }

  //--------------------------------------------------------

  /// <summary>
  /// Event arguments for event iObjectCanvasXEvents_OnMouseDownDisplayEvent.
  /// </summary>
  public class IiObjectCanvasXEvents_OnMouseDownDisplayEvent
  {
    /// <summary>
    /// Same fields as the plain mouse-down arguments, but with double coordinates because the
    /// display callback supplies doubles.
    /// </summary>
    public short button;

    public short shift;

    public double x;

    public double y;

    public IiObjectCanvasXEvents_OnMouseDownDisplayEvent(short button, short shift, double x, double y)
    {
      this.button = button;
      this.shift = shift;
      this.x = x;
      this.y = y;
    }
  }

  //--------------------------------------------------------

  /// <summary>
  /// Event arguments for event iObjectCanvasXEvents_OnMouseMoveDisplayEvent.
  /// </summary>
  public class IiObjectCanvasXEvents_OnMouseMoveDisplayEvent
  {
    /// <summary>
    /// Shift state for a display-level move; as with the plain move, no button is reported.
    /// </summary>
    public short shift;

    public double x;

    public double y;

    public IiObjectCanvasXEvents_OnMouseMoveDisplayEvent(short shift, double x, double y)
    {
      this.shift = shift;
      this.x = x;
      this.y = y;
    }
  }

  //--------------------------------------------------------

  /// <summary>
  /// Event arguments for event iObjectCanvasXEvents_OnMouseUpDisplayEvent.
  /// </summary>
  public class IiObjectCanvasXEvents_OnMouseUpDisplayEvent
  {
    /// <summary>
    /// Button code for the display-level release, passed through unchanged.
    /// </summary>
    public short button;

    public short shift;

    public double x;

    public double y;

    public IiObjectCanvasXEvents_OnMouseUpDisplayEvent(short button, short shift, double x, double y)
    {
      this.button = button;
      this.shift = shift;
      this.x = x;
      this.y = y;
    }
  }

  //--------------------------------------------------------

  /// <summary>
  /// Event arguments for event iObjectCanvasXEvents_OnClickObjectEvent.
  /// </summary>
  public class IiObjectCanvasXEvents_OnClickObjectEvent
  {
    /// <summary>
    /// Integer handle the control supplies for the clicked object; this wrapper passes it on
    /// without looking it up.
    /// </summary>
    public int handle;

    public IiObjectCanvasXEvents_OnClickObjectEvent(int handle)
    {
      this.handle = handle;
    }
  }

  //--------------------------------------------------------

  /// <summary>
  /// Event arguments for event iObjectCanvasXEvents_OnNewOPCDataEvent.
  /// </summary>
  public class IiObjectCanvasXEvents_OnNewOPCDataEvent
  {
    /// <summary>
    /// Index supplied with the new-data notification; nothing in this wrapper interprets it.
    /// </summary>
    public int index;

    public IiObjectCanvasXEvents_OnNewOPCDataEvent(int index)
    {
      this.index = index;
    }
  }

  //--------------------------------------------------------

  /// <summary>
  /// Event arguments for event iObjectCanvasXEvents_OnBeforeNewOPCDataEvent.
  /// </summary>
  public class IiObjectCanvasXEvents_OnBeforeNewOPCDataEvent
  {
    public int index;

    /// <summary>
    /// Writable: after handlers run, the multicaster copies whatever is stored here back into the
    /// control's ref argument, so a handler can replace the incoming value.
    /// </summary>
    public object data;

    /// <summary>
    /// Stores the reference the control passed in; if a handler assigns a new object to data, that
    /// new object is returned, not the original.
    /// </summary>
    public IiObjectCanvasXEvents_OnBeforeNewOPCDataEvent(int index, object data)
    {
      this.index = index;
      this.data = data;
    }
  }

  //--------------------------------------------------------

  /// <summary>
  /// Event arguments for event iObjectCanvasXEvents_OnKeyPressEvent.
  /// </summary>
  public class IiObjectCanvasXEvents_OnKeyPressEvent
  {
    /// <summary>
    /// Writable: the multicaster copies this back into the control's ref key after handlers run.
    /// For example, a handler that sets key to 0 causes 0 to be returned in place of the pressed
    /// key.
    /// </summary>
    public short key;

    public IiObjectCanvasXEvents_OnKeyPressEvent(short key)
    {
      this.key = key;
    }
  }

  //--------------------------------------------------------

  /// <summary>
  /// Event arguments for event iObjectCanvasXEvents_OnKeyDownEvent.
  /// </summary>
  public class IiObjectCanvasXEvents_OnKeyDownEvent
  {
    /// <summary>
    /// Copied back to the control after handlers run, like the key-press key.
    /// </summary>
    public short key;

    /// <summary>
    /// Only the key is returned to the control; a change a handler makes to shift is not passed
    /// back.
    /// </summary>
    public short shift;

    public IiObjectCanvasXEvents_OnKeyDownEvent(short key, short shift)
    {
      this.key = key;
      this.shift = shift;
    }
  }

  //--------------------------------------------------------

  /// <summary>
  /// Event arguments for event iObjectCanvasXEvents_OnKeyUpEvent.
  /// </summary>
  public class IiObjectCanvasXEvents_OnKeyUpEvent
  {
    /// <summary>
    /// Returned to the control's ref key after handlers run; shift is one-way.
    /// </summary>
    public short key;

    public short shift;

    public IiObjectCanvasXEvents_OnKeyUpEvent(short key, short shift)
    {
      this.key = key;
      this.shift = shift;
    }
  }

  //--------------------------------------------------------

  /// <summary>
  /// Event arguments for event iObjectCanvasXEvents_OnDblClickObjectEvent.
  /// </summary>
  public class IiObjectCanvasXEvents_OnDblClickObjectEvent
  {
    /// <summary>
    /// Handle of the double-clicked object, passed through as given.
    /// </summary>
    public int handle;

    public IiObjectCanvasXEvents_OnDblClickObjectEvent(int handle)
    {
      this.handle = handle;
    }
  }

  //--------------------------------------------------------

  /// <summary>
  /// Event arguments for event iObjectCanvasXEvents_OnMouseDownObjectEvent.
  /// </summary>
  public class IiObjectCanvasXEvents_OnMouseDownObjectEvent
  {
    /// <summary>
    /// Handle of the object under the pointer, together with the same button, shift and double
    /// position as the display events.
    /// </summary>
    public int handle;

    public short button;

    public short shift;

    public double x;

    public double y;

    public IiObjectCanvasXEvents_OnMouseDownObjectEvent(int handle, short button, short shift, double x, double y)
    {
      this.handle = handle;
      this.button = button;
      this.shift = shift;
      this.x = x;
      this.y = y;
    }
  }

  //--------------------------------------------------------

  /// <summary>
  /// Event arguments for event iObjectCanvasXEvents_OnMouseUpObjectEvent.
  /// </summary>
  public class IiObjectCanvasXEvents_OnMouseUpObjectEvent
  {
    /// <summary>
    /// Object handle for the release; same fields and order as the object mouse-down arguments.
    /// </summary>
    public int handle;

    public short button;

    public short shift;

    public double x;

    public double y;

    public IiObjectCanvasXEvents_OnMouseUpObjectEvent(int handle, short button, short shift, double x, double y)
    {
      this.handle = handle;
      this.button = button;
      this.shift = shift;
      this.x = x;
      this.y = y;
    }
  }

  //--------------------------------------------------------

  /// <summary>
  /// Event arguments for event iObjectCanvasXEvents_OnMouseMoveObjectEvent.
  /// </summary>
  public class IiObjectCanvasXEvents_OnMouseMoveObjectEvent
  {
    /// <summary>
    /// Object handle for the move; as with the other move events, there is no button.
    /// </summary>
    public int handle;

    public short shift;

    public double x;

    public double y;

    public IiObjectCanvasXEvents_OnMouseMoveObjectEvent(int handle, short shift, double x, double y)
    {
      this.handle = handle;
      this.shift = shift;
      this.x = x;
      this.y = y;
    }
  }

  //--------------------------------------------------------

  [ClassInterface(ClassInterfaceType.None)]
  public class AxiObjectCanvasXEventMulticaster : iProfessionalLibrary.IiObjectCanvasXEvents
  {
    // Trampoline upward from native code to managed code.

    private AxiObjectCanvasX parent;

    /// <summary>
    /// Keeps the wrapper so that each callback can reach its Raise method. Parent must be non-null,
    /// because every callback dereferences it.
    /// </summary>
    public AxiObjectCanvasXEventMulticaster(AxiObjectCanvasX parent)
    {
      this.parent = parent;
    }

    // Invoke the Event delegate (if non-null) in parent.

    public virtual void OnClick()
    {
      // Create an EventArgs object 
      EventArgs eventArgs = new EventArgs();
      // Passes the wrapper, not this multicaster, as sender, so handlers see the control they
      // subscribed to.
      this.parent.RaiseOnOnClick(this.parent, eventArgs);
    }

    public virtual void OnDblClick()
    {
      // Create an EventArgs object 
      EventArgs eventArgs = new EventArgs();
      // Same pattern as OnClick: a fresh EventArgs on each call, with the wrapper as sender.
      this.parent.RaiseOnOnDblClick(this.parent, eventArgs);
    }

    public virtual void OnMouseDown(short button, short shift, int x, int y)
    {
      // Create an EventArgs object 
      IiObjectCanvasXEvents_OnMouseDownEvent eventArgs = new IiObjectCanvasXEvents_OnMouseDownEvent(button, shift, x, y);
      // The argument object is created before the Raise call even when no handler is subscribed;
      // the Raise method does the null check.
      this.parent.RaiseOnOnMouseDown(this.parent, eventArgs);
    }

    public virtual void OnMouseMove(short shift, int x, int y)
    {
      // Create an EventArgs object 
      IiObjectCanvasXEvents_OnMouseMoveEvent eventArgs = new IiObjectCanvasXEvents_OnMouseMoveEvent(shift, x, y);
      // Coordinates are forwarded unchanged; no conversion from control to form space happens
      // here.
      this.parent.RaiseOnOnMouseMove(this.parent, eventArgs);
    }

    public virtual void OnMouseUp(short button, short shift, int x, int y)
    {
      // Create an EventArgs object 
      IiObjectCanvasXEvents_OnMouseUpEvent eventArgs = new IiObjectCanvasXEvents_OnMouseUpEvent(button, shift, x, y);
      // Nothing is read back after the handlers run, because these parameters are passed by value.
      this.parent.RaiseOnOnMouseUp(this.parent, eventArgs);
    }

    public virtual void OnMouseDownDisplay(short button, short shift, double x, double y)
    {
      // Create an EventArgs object 
      IiObjectCanvasXEvents_OnMouseDownDisplayEvent eventArgs = new IiObjectCanvasXEvents_OnMouseDownDisplayEvent(button, shift, x, y);
      // Display events travel through their own Raise method and never reach the
      // integer-coordinate mouse events.
      this.parent.RaiseOnOnMouseDownDisplay(this.parent, eventArgs);
    }

    public virtual void OnMouseMoveDisplay(short shift, double x, double y)
    {
      // Create an EventArgs object 
      IiObjectCanvasXEvents_OnMouseMoveDisplayEvent eventArgs = new IiObjectCanvasXEvents_OnMouseMoveDisplayEvent(shift, x, y);
      this.parent.RaiseOnOnMouseMoveDisplay(this.parent, eventArgs);
    }

    public virtual void OnMouseUpDisplay(short button, short shift, double x, double y)
    {
      // Create an EventArgs object 
      IiObjectCanvasXEvents_OnMouseUpDisplayEvent eventArgs = new IiObjectCanvasXEvents_OnMouseUpDisplayEvent(button, shift, x, y);
      // Same one-way forwarding as the display down and move callbacks.
      this.parent.RaiseOnOnMouseUpDisplay(this.parent, eventArgs);
    }

    public virtual void OnClickObject(int handle)
    {
      // Create an EventArgs object 
      IiObjectCanvasXEvents_OnClickObjectEvent eventArgs = new IiObjectCanvasXEvents_OnClickObjectEvent(handle);
      // The handle goes straight to the argument object; the wrapper keeps no record of it.
      this.parent.RaiseOnOnClickObject(this.parent, eventArgs);
    }

    public virtual void OnNewOPCData(int index)
    {
      // Create an EventArgs object 
      IiObjectCanvasXEvents_OnNewOPCDataEvent eventArgs = new IiObjectCanvasXEvents_OnNewOPCDataEvent(index);
      // One argument object is created per notification, and its index is passed through
      // untouched.
      this.parent.RaiseOnOnNewOPCData(this.parent, eventArgs);
    }

    public virtual void OnBeforeNewOPCData(int index, ref object data)
    {
      // Create an EventArgs object 
      IiObjectCanvasXEvents_OnBeforeNewOPCDataEvent eventArgs = new IiObjectCanvasXEvents_OnBeforeNewOPCDataEvent(index, data);
      // All subscribed handlers run on this same argument object before control returns here.
      this.parent.RaiseOnOnBeforeNewOPCData(this.parent, eventArgs);
      // The copy back happens after every handler has run. If none is subscribed, eventArgs.data
      // still holds the original reference, so the control gets back exactly what it sent.
      data = eventArgs.data;
    }

    public virtual void OnKeyPress(ref short key)
    {
      // Create an EventArgs object 
      IiObjectCanvasXEvents_OnKeyPressEvent eventArgs = new IiObjectCanvasXEvents_OnKeyPressEvent(key);
      this.parent.RaiseOnOnKeyPress(this.parent, eventArgs);
      // Returns the possibly changed key through the ref parameter. With no handlers, the key is
      // returned unchanged.
      key = eventArgs.key;
    }

    public virtual void OnKeyDown(ref short key, short shift)
    {
      // Create an EventArgs object 
      IiObjectCanvasXEvents_OnKeyDownEvent eventArgs = new IiObjectCanvasXEvents_OnKeyDownEvent(key, shift);
      this.parent.RaiseOnOnKeyDown(this.parent, eventArgs);
      // Only the key travels back; shift is a by-value parameter here.
      key = eventArgs.key;
    }

    public virtual void OnKeyUp(ref short key, short shift)
    {
      // Create an EventArgs object 
      IiObjectCanvasXEvents_OnKeyUpEvent eventArgs = new IiObjectCanvasXEvents_OnKeyUpEvent(key, shift);
      this.parent.RaiseOnOnKeyUp(this.parent, eventArgs);
      // Same copy-back as OnKeyDown, so a handler's change to the key reaches the control after
      // key release.
      key = eventArgs.key;
    }

    public virtual void OnDblClickObject(int handle)
    {
      // Create an EventArgs object 
      IiObjectCanvasXEvents_OnDblClickObjectEvent eventArgs = new IiObjectCanvasXEvents_OnDblClickObjectEvent(handle);
      // Forwards the object handle for a double-click, separate from the handle-less OnDblClick.
      this.parent.RaiseOnOnDblClickObject(this.parent, eventArgs);
    }

    public virtual void OnMouseDownObject(int handle, short button, short shift, double x, double y)
    {
      // Create an EventArgs object 
      IiObjectCanvasXEvents_OnMouseDownObjectEvent eventArgs = new IiObjectCanvasXEvents_OnMouseDownObjectEvent(handle, button, shift, x, y);
      // Object-level down events are raised separately from the display and plain mouse-down
      // events for the same gesture, if the control sends both.
      this.parent.RaiseOnOnMouseDownObject(this.parent, eventArgs);
    }

    public virtual void OnMouseUpObject(int handle, short button, short shift, double x, double y)
    {
      // Create an EventArgs object 
      IiObjectCanvasXEvents_OnMouseUpObjectEvent eventArgs = new IiObjectCanvasXEvents_OnMouseUpObjectEvent(handle, button, shift, x, y);
      // Forwards the release with its handle; nothing is returned to the control.
      this.parent.RaiseOnOnMouseUpObject(this.parent, eventArgs);
    }

    public virtual void OnMouseMoveObject(int handle, short shift, double x, double y)
    {
      // Create an EventArgs object 
      IiObjectCanvasXEvents_OnMouseMoveObjectEvent eventArgs = new IiObjectCanvasXEvents_OnMouseMoveObjectEvent(handle, shift, x, y);
      // Last of the callbacks; like the others, it only forwards and keeps no state of its own.
      this.parent.RaiseOnOnMouseMoveObject(this.parent, eventArgs);
    }
  }
  //--------------------------------------------------------
  public delegate void IiObjectCanvasXEvents_OnMouseDownEventHandler(object sender, IiObjectCanvasXEvents_OnMouseDownEvent e);
  /// <summary>
  /// Each delegate pairs with one argument class above. The Raise methods invoke them with the
  /// wrapper as sender.
  /// </summary>
  public delegate void IiObjectCanvasXEvents_OnMouseMoveEventHandler(object sender, IiObjectCanvasXEvents_OnMouseMoveEvent e);
  public delegate void IiObjectCanvasXEvents_OnMouseUpEventHandler(object sender, IiObjectCanvasXEvents_OnMouseUpEvent e);
  public delegate void IiObjectCanvasXEvents_OnMouseDownDisplayEventHandler(object sender, IiObjectCanvasXEvents_OnMouseDownDisplayEvent e);
  public delegate void IiObjectCanvasXEvents_OnMouseMoveDisplayEventHandler(object sender, IiObjectCanvasXEvents_OnMouseMoveDisplayEvent e);
  public delegate void IiObjectCanvasXEvents_OnMouseUpDisplayEventHandler(object sender, IiObjectCanvasXEvents_OnMouseUpDisplayEvent e);
  public delegate void IiObjectCanvasXEvents_OnClickObjectEventHandler(object sender, IiObjectCanvasXEvents_OnClickObjectEvent e);
  public delegate void IiObjectCanvasXEvents_OnNewOPCDataEventHandler(object sender, IiObjectCanvasXEvents_OnNewOPCDataEvent e);
  /// <summary>
  /// The argument object this delegate receives is the one the multicaster reads data back from, so
  /// handlers change the result by assigning e.data.
  /// </summary>
  public delegate void IiObjectCanvasXEvents_OnBeforeNewOPCDataEventHandler(object sender, IiObjectCanvasXEvents_OnBeforeNewOPCDataEvent e);
  public delegate void IiObjectCanvasXEvents_OnKeyPressEventHandler(object sender, IiObjectCanvasXEvents_OnKeyPressEvent e);
  public delegate void IiObjectCanvasXEvents_OnKeyDownEventHandler(object sender, IiObjectCanvasXEvents_OnKeyDownEvent e);
  public delegate void IiObjectCanvasXEvents_OnKeyUpEventHandler(object sender, IiObjectCanvasXEvents_OnKeyUpEvent e);
  public delegate void IiObjectCanvasXEvents_OnDblClickObjectEventHandler(object sender, IiObjectCanvasXEvents_OnDblClickObjectEvent e);
  public delegate void IiObjectCanvasXEvents_OnMouseDownObjectEventHandler(object sender, IiObjectCanvasXEvents_OnMouseDownObjectEvent e);
  public delegate void IiObjectCanvasXEvents_OnMouseUpObjectEventHandler(object sender, IiObjectCanvasXEvents_OnMouseUpObjectEvent e);
  public delegate void IiObjectCanvasXEvents_OnMouseMoveObjectEventHandler(object sender, IiObjectCanvasXEvents_OnMouseMoveObjectEvent e);
  //--------------------------------------------------------

  /// <summary>
  /// Windows Forms wrapper for the object canvas ActiveX control. The control's events come back
  /// through AxiObjectCanvasXEventMulticaster into the RaiseOnOn... methods and out as the .NET events
  /// below. The CLSID here must match the GUID string passed to the base constructor.
  /// </summary>
  [DefaultEvent("OnClick"), ClsidAttribute("{8c3e5d70-4a1b-4f2e-9d6c-2b7a0e5f1c93}"), DesignTimeVisible(true)]
  public class AxiObjectCanvasX : AxHost
  {
    /// <summary>
    /// Null until AttachInterfaces succeeds.
    /// </summary>
    private iProfessionalLibrary.IiObjectCanvasX ocx;

    /// <summary>
    /// Kept in a field so it stays alive for as long as the connection point holds it.
    /// </summary>
    private AxiObjectCanvasXEventMulticaster eventMulticaster;

    /// <summary>
    /// Set by CreateSink and used by DetachSink to end the event connection.
    /// </summary>
    private ConnectionPointCookie cookie;

    /// <summary>
    /// AxHost creates the native control from this GUID string. The constructor does nothing else;
    /// the interface and event sink are wired later through AttachInterfaces and CreateSink.
    /// </summary>
    public AxiObjectCanvasX() : base("8c3e5d70-4a1b-4f2e-9d6c-2b7a0e5f1c93")
    {
    }
    /// <summary>
    /// The new modifier hides Control's protected OnClick method, which has the same name. Within
    /// this class and its subclasses, the name refers to this event, while code typed as Control
    /// still reaches the base members.
    /// </summary>
    public new event EventHandler OnClick;
    public event EventHandler OnDblClick;
    /// <summary>
    /// Hides Control's OnMouseDown method in the same way and uses the control's own argument type
    /// instead of MouseEventArgs.
    /// </summary>
    public new event IiObjectCanvasXEvents_OnMouseDownEventHandler OnMouseDown;
    public new event IiObjectCanvasXEvents_OnMouseMoveEventHandler OnMouseMove;
    public new event IiObjectCanvasXEvents_OnMouseUpEventHandler OnMouseUp;
    /// <summary>
    /// The Display and Object mouse events are separate notifications from the plain ones; they
    /// carry double coordinates, and the Object ones also carry a handle.
    /// </summary>
    public event IiObjectCanvasXEvents_OnMouseDownDisplayEventHandler OnMouseDownDisplay;
    public event IiObjectCanvasXEvents_OnMouseMoveDisplayEventHandler OnMouseMoveDisplay;
    public event IiObjectCanvasXEvents_OnMouseUpDisplayEventHandler OnMouseUpDisplay;
    public event IiObjectCanvasXEvents_OnClickObjectEventHandler OnClickObject;
    public event IiObjectCanvasXEvents_OnNewOPCDataEventHandler OnNewOPCData;
    /// <summary>
    /// Handlers may rewrite e.data before it is returned to the control.
    /// </summary>
    public event IiObjectCanvasXEvents_OnBeforeNewOPCDataEventHandler OnBeforeNewOPCData;
    /// <summary>
    /// Like the mouse events, these key events hide Control's OnKeyPress, OnKeyDown and OnKeyUp
    /// methods and carry a short key that handlers can change.
    /// </summary>
    public new event IiObjectCanvasXEvents_OnKeyPressEventHandler OnKeyPress;
    public new event IiObjectCanvasXEvents_OnKeyDownEventHandler OnKeyDown;
    public new event IiObjectCanvasXEvents_OnKeyUpEventHandler OnKeyUp;
    public event IiObjectCanvasXEvents_OnDblClickObjectEventHandler OnDblClickObject;
    public event IiObjectCanvasXEvents_OnMouseDownObjectEventHandler OnMouseDownObject;
    public event IiObjectCanvasXEvents_OnMouseUpObjectEventHandler OnMouseUpObject;
    public event IiObjectCanvasXEvents_OnMouseMoveObjectEventHandler OnMouseMoveObject;
    /// <summary>
    /// AxHost calls this once the control exists; a failure to connect is swallowed, so the control
    /// still works but none of the events above fire.
    /// </summary>
    protected override void CreateSink()
    {
      try
      {
        // The multicaster is created first so that the control has a live sink object to call, and
        // it keeps the parent reference that routes each callback.
        this.eventMulticaster = new AxiObjectCanvasXEventMulticaster(this);
        // Connects the multicaster to the IiObjectCanvasXEvents connection point of the interface
        // stored by AttachInterfaces.
        this.cookie = new ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(iProfessionalLibrary.IiObjectCanvasXEvents));
      }
      catch (Exception)
      {
      }
    }

    protected override void DetachSink()
    {
      try
      {
        // Ends the connection made in CreateSink so the control stops calling the multicaster. Any
        // exception is swallowed, so AxHost's teardown continues.
        this.cookie.Disconnect();
      }
      catch (Exception)
      {
      }
    }

    /// <summary>
    /// Casts the object returned by GetOcx to the canvas interface and stores it. If the call or
    /// the cast throws, ocx keeps its previous value and the error is ignored.
    /// </summary>
    protected override void AttachInterfaces()
    {
      try
      {
        this.ocx = (iProfessionalLibrary.IiObjectCanvasX) base.GetOcx();
      }
      catch (Exception)
      {
      }
    }

    internal void RaiseOnOnClick(object sender, EventArgs e)
    {
      // The delegate is copied to a local before the null test, so a handler removed between the
      // test and the call cannot cause a null invocation.
      EventHandler handler = this.OnClick;
      if (handler != null)
      {
        handler(sender, e);
      }
    }

    internal void RaiseOnOnDblClick(object sender, EventArgs e)
    {
      // Same copy-then-test pattern. With no subscribers, the callback returns without any effect.
      EventHandler handler = this.OnDblClick;
      if (handler != null)
      {
        handler(sender, e);
      }
    }

    internal void RaiseOnOnMouseDown(object sender, IiObjectCanvasXEvents_OnMouseDownEvent e)
    {
      // Invokes the hiding event declared in this class, not any base Control event of the same
      // name.
      IiObjectCanvasXEvents_OnMouseDownEventHandler handler = this.OnMouseDown;
      if (handler != null)
      {
        handler(sender, e);
      }
    }

    internal void RaiseOnOnMouseMove(object sender, IiObjectCanvasXEvents_OnMouseMoveEvent e)
    {
      // Called for every move the control reports, so handlers here run often and block the
      // control's callback until they return.
      IiObjectCanvasXEvents_OnMouseMoveEventHandler handler = this.OnMouseMove;
      if (handler != null)
      {
        handler(sender, e);
      }
    }

    internal void RaiseOnOnMouseUp(object sender, IiObjectCanvasXEvents_OnMouseUpEvent e)
    {
      IiObjectCanvasXEvents_OnMouseUpEventHandler handler = this.OnMouseUp;
      if (handler != null)
      {
        handler(sender, e);
      }
    }

    /// <summary>
    /// Handlers run synchronously inside the native callback, in subscription order.
    /// </summary>
    internal void RaiseOnOnMouseDownDisplay(object sender, IiObjectCanvasXEvents_OnMouseDownDisplayEvent e)
    {
      IiObjectCanvasXEvents_OnMouseDownDisplayEventHandler handler = this.OnMouseDownDisplay;
      if (handler != null)
      {
        handler(sender, e);
      }
    }

    internal void RaiseOnOnMouseMoveDisplay(object sender, IiObjectCanvasXEvents_OnMouseMoveDisplayEvent e)
    {
      IiObjectCanvasXEvents_OnMouseMoveDisplayEventHandler handler = this.OnMouseMoveDisplay;
      if (handler != null)
      {
        handler(sender, e);
      }
    }

    internal void RaiseOnOnMouseUpDisplay(object sender, IiObjectCanvasXEvents_OnMouseUpDisplayEvent e)
    {
      IiObjectCanvasXEvents_OnMouseUpDisplayEventHandler handler = this.OnMouseUpDisplay;
      if (handler != null)
      {
        handler(sender, e);
      }
    }

    /// <summary>
    /// The sender is whatever the multicaster passed, which is always the wrapper in the shown
    /// callbacks.
    /// </summary>
    internal void RaiseOnOnClickObject(object sender, IiObjectCanvasXEvents_OnClickObjectEvent e)
    {
      IiObjectCanvasXEvents_OnClickObjectEventHandler handler = this.OnClickObject;
      if (handler != null)
      {
        handler(sender, e);
      }
    }

    /// <summary>
    /// Fires after the fact; no value is read back from e.
    /// </summary>
    internal void RaiseOnOnNewOPCData(object sender, IiObjectCanvasXEvents_OnNewOPCDataEvent e)
    {
      IiObjectCanvasXEvents_OnNewOPCDataEventHandler handler = this.OnNewOPCData;
      if (handler != null)
      {
        handler(sender, e);
      }
    }

    /// <summary>
    /// Handlers run in subscription order on one shared argument object, so a later handler sees an
    /// earlier handler's change to data, and the last assignment wins.
    /// </summary>
    internal void RaiseOnOnBeforeNewOPCData(object sender, IiObjectCanvasXEvents_OnBeforeNewOPCDataEvent e)
    {
      IiObjectCanvasXEvents_OnBeforeNewOPCDataEventHandler handler = this.OnBeforeNewOPCData;
      if (handler != null)
      {
        handler(sender, e);
      }
    }

    /// <summary>
    /// As with data, the last handler to set e.key decides the value returned to the control.
    /// </summary>
    internal void RaiseOnOnKeyPress(object sender, IiObjectCanvasXEvents_OnKeyPressEvent e)
    {
      IiObjectCanvasXEvents_OnKeyPressEventHandler handler = this.OnKeyPress;
      if (handler != null)
      {
        handler(sender, e);
      }
    }

    /// <summary>
    /// The control receives the final key only after this method and all its handlers return.
    /// </summary>
    internal void RaiseOnOnKeyDown(object sender, IiObjectCanvasXEvents_OnKeyDownEvent e)
    {
      IiObjectCanvasXEvents_OnKeyDownEventHandler handler = this.OnKeyDown;
      if (handler != null)
      {
        handler(sender, e);
      }
    }

    internal void RaiseOnOnKeyUp(object sender, IiObjectCanvasXEvents_OnKeyUpEvent e)
    {
      IiObjectCanvasXEvents_OnKeyUpEventHandler handler = this.OnKeyUp;
      if (handler != null)
      {
        handler(sender, e);
      }
    }

    /// <summary>
    /// Separate from RaiseOnOnDblClick; a handle-level double-click reaches only OnDblClickObject
    /// subscribers.
    /// </summary>
    internal void RaiseOnOnDblClickObject(object sender, IiObjectCanvasXEvents_OnDblClickObjectEvent e)
    {
      IiObjectCanvasXEvents_OnDblClickObjectEventHandler handler = this.OnDblClickObject;
      if (handler != null)
      {
        handler(sender, e);
      }
    }

    internal void RaiseOnOnMouseDownObject(object sender, IiObjectCanvasXEvents_OnMouseDownObjectEvent e)
    {
      IiObjectCanvasXEvents_OnMouseDownObjectEventHandler handler = this.OnMouseDownObject;
      if (handler != null)
      {
        handler(sender, e);
      }
    }

    internal void RaiseOnOnMouseUpObject(object sender, IiObjectCanvasXEvents_OnMouseUpObjectEvent e)
    {
      IiObjectCanvasXEvents_OnMouseUpObjectEventHandler handler = this.OnMouseUpObject;
      if (handler != null)
      {
        handler(sender, e);
      }
    }

    /// <summary>
    /// Last of the Raise methods. Like the rest, it is internal, so only code in this assembly,
    /// such as the multicaster, can trigger it.
    /// </summary>
    internal void RaiseOnOnMouseMoveObject(object sender, IiObjectCanvasXEvents_OnMouseMoveObjectEvent e)
    {
      IiObjectCanvasXEvents_OnMouseMoveObjectEventHandler handler = this.OnMouseMoveObject;
      if (handler != null)
      {
        handler(sender, e);
      }
    }
  }
}
