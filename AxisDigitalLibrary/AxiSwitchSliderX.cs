/*
 * Hosts a COM control inside Windows Forms through AxHost and exposes its dispatch interface as
 * managed properties, methods and events. AxHost calls AttachInterfaces, which stores the
 * control's interface in ocx. It also calls CreateSink, which connects an event multicaster to the
 * control through a connection-point cookie. Every property and public method except Enabled
 * throws InvalidActiveXStateException while ocx is null. Apart from Enabled, no value is kept on
 * the managed side: colors, fonts and pictures are converted on each access and the control holds
 * the only copy. Control events travel from the multicaster into the internal Raise methods, which
 * invoke delegate lists that subscribers change through lock-free add and remove accessors.
 */
namespace AxisDigitalLibrary
{
    using System;
    using System.ComponentModel;
    using System.Drawing;
    using System.Runtime.InteropServices;
    using System.Threading;
    using System.Windows.Forms;

    /// <summary>
    /// Exposes the COM control to Windows Forms; the CLSID here must match the GUID string passed
    /// to the base constructor, or the host instantiates a different control than the one whose
    /// interfaces are cast below.
    /// </summary>
    [DefaultEvent("OnPositionChangeUser"), ClsidAttribute("{46b4aab4-2e6b-11d3-85bf-00105ac8b715}"), DesignTimeVisible(true)]
    public class AxiSwitchSliderX : AxHost
    {
        /// <summary>
        /// Null until AttachInterfaces succeeds; every member below throws
        /// InvalidActiveXStateException while it is null, so properties cannot be touched before
        /// the handle is created or after the control is torn down.
        /// </summary>
        private isDigitalLibrary.IiSwitchSliderX ocx;
        /// <summary>
        /// Receives the COM event callbacks and forwards them to the internal Raise methods; it is
        /// kept in a field so it stays alive for as long as the connection point holds it.
        /// </summary>
        private AxiSwitchSliderXEventMulticaster eventMulticaster;
        /// <summary>
        /// Held so DetachSink can disconnect the same connection point that CreateSink opened.
        /// </summary>
        private ConnectionPointCookie cookie;
        /// <summary>
        /// Each backing delegate below is read and replaced only through
        /// Interlocked.CompareExchange in its event accessors, so subscriptions from several
        /// threads are not lost.
        /// </summary>
        private IiSwitchSliderXEvents_OnKeyPressEventHandler keyPressHandler;
        /// <summary>
        /// Subscribers to OnPositionChange. It stays null until the first add, and
        /// RaiseOnOnPositionChange skips the call while it is null.
        /// </summary>
        private EventHandler positionChangeHandler;
        private EventHandler clickHandler;
        private EventHandler dblClickHandler;
        private IiSwitchSliderXEvents_OnMouseDownEventHandler mouseDownHandler;
        private IiSwitchSliderXEvents_OnMouseMoveEventHandler mouseMoveHandler;
        private IiSwitchSliderXEvents_OnMouseUpEventHandler mouseUpHandler;
        private IiSwitchSliderXEvents_OnKeyDownEventHandler keyDownHandler;
        private IiSwitchSliderXEvents_OnKeyUpEventHandler keyUpHandler;
        /// <summary>
        /// Backs OnPositionChangeUser, which the DefaultEvent attribute on the class names. A
        /// double-click on the control in the Windows Forms designer therefore wires a handler into
        /// this list.
        /// </summary>
        private EventHandler positionChangeUserHandler;
        /// <summary>
        /// OnNewOPCData and OnBeforeNewOPCData keep separate lists, so subscribing to one never
        /// causes the other's handlers to run.
        /// </summary>
        private IiSwitchSliderXEvents_OnNewOPCDataEventHandler newOPCDataHandler;
        private IiSwitchSliderXEvents_OnBeforeNewOPCDataEventHandler beforeNewOPCDataHandler;
        /// <summary>
        /// Each of these fields is paired with one event accessor block and one internal Raise
        /// method further down. All three places must name the same field, or handlers are added to
        /// one list and raised from another.
        /// </summary>
        private EventHandler positionChangeFinishedHandler;

        /// <summary>
        /// The GUID string passed here must stay identical to the ClsidAttribute above.
        /// </summary>
        public AxiSwitchSliderX() : base("46b4aab4-2e6b-11d3-85bf-00105ac8b715")
        {
            // Registers the about box so the Windows Forms designer can show it from the control's
            // verbs.
            SetAboutBoxDelegate(new AboutBoxDelegate(AboutBox));
        }

        /// <summary>
        /// Hidden from designer serialization because the value lives in the control's own
        /// persisted state; serializing it as well would write it twice and apply it before the
        /// control exists.
        /// </summary>
        [DispId(1), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int EndsMargin
        {
            // Each read goes to the control through its interface. The wrapper caches nothing, so
            // the result is whatever the control holds at that moment, including changes the
            // control made itself.
            get
            {
                // The null check comes first because ocx is only assigned in AttachInterfaces.
                // Before the control exists, or after that cast failed, this check is how the
                // property reports that nothing is attached.
                if (ocx == null)
                {
                    // PropertyGet marks the failure as a read. The setter below reports the same
                    // name with PropertySet, which lets a caller tell a failed read from a failed
                    // write.
                    throw new AxHost.InvalidActiveXStateException("EndsMargin", ActiveXInvokeKind.PropertyGet);
                }
                return ocx.EndsMargin;
            }
            // Writes are not buffered while the control is missing. A value assigned too early
            // throws instead of being applied once the control appears.
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("EndsMargin", ActiveXInvokeKind.PropertySet);
                }
                // The int is passed across unchanged. The wrapper does no range checking, so the
                // only limits are those the control enforces itself.
                ocx.EndsMargin = value;
            }
        }

        /// <summary>
        /// OLE colors travel as 32-bit unsigned values; the getter and setter convert through
        /// AxHost so that system colors and RGB values map both ways.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(2), ComAliasName("System.UInt32")]
        public virtual Color PointerIndicatorActiveColor
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("PointerIndicatorActiveColor", ActiveXInvokeKind.PropertyGet);
                }
                // Worked example: an OLE value of 0x000000FF, with red in the lowest byte,
                // converts to a Color with R 255, G 0 and B 0.
                return AxHost.GetColorFromOleColor(ocx.PointerIndicatorActiveColor);
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("PointerIndicatorActiveColor", ActiveXInvokeKind.PropertySet);
                }
                // Reverse example: Color.FromArgb(10, 20, 30) is sent as 0x001E140A, with red in
                // the lowest byte and blue in the third. Alpha has no place in the value, so a
                // translucent Color arrives opaque.
                ocx.PointerIndicatorActiveColor = AxHost.GetOleColorFromColor(value);
            }
        }

        /// <summary>
        /// Converted exactly like PointerIndicatorActiveColor; only the member written on the
        /// control differs.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), ComAliasName("System.UInt32"), DispId(3)]
        public virtual Color PointerIndicatorInactiveColor
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("PointerIndicatorInactiveColor", ActiveXInvokeKind.PropertyGet);
                }
                // Read and converted on every access. Two reads in a row each cost a call into the
                // control plus a conversion.
                return AxHost.GetColorFromOleColor(ocx.PointerIndicatorInactiveColor);
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("PointerIndicatorInactiveColor", ActiveXInvokeKind.PropertySet);
                }
                // A system color such as SystemColors.Window is sent as a system-color code with
                // the high bit set, not as its current RGB value. The control therefore receives a
                // reference to the system color rather than a snapshot of it.
                ocx.PointerIndicatorInactiveColor = AxHost.GetOleColorFromColor(value);
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(4)]
        public virtual isDigitalLibrary.TxiOrientation Orientation
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Orientation", ActiveXInvokeKind.PropertyGet);
                }
                // The enum type comes from the control's imported type library, so the value
                // crosses with no conversion in either direction.
                return ocx.Orientation;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Orientation", ActiveXInvokeKind.PropertySet);
                }
                // A C# enum variable can hold any integer. A number cast to TxiOrientation that
                // matches no defined member is still forwarded, and only the control can reject
                // it.
                ocx.Orientation = value;
            }
        }

        [DispId(5), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual isDigitalLibrary.TxiOrientationSide OrientationLabels
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("OrientationLabels", ActiveXInvokeKind.PropertyGet);
                }
                // TxiOrientationSide and TxiOrientation are separate enum types. A value read from
                // Orientation cannot be assigned here without an explicit cast.
                return ocx.OrientationLabels;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("OrientationLabels", ActiveXInvokeKind.PropertySet);
                }
                // Forwarded as is. Nothing on the managed side checks this value against
                // Orientation, so any pairing of the two reaches the control.
                ocx.OrientationLabels = value;
            }
        }

        [DispId(6), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int PointerHeight
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("PointerHeight", ActiveXInvokeKind.PropertyGet);
                }
                // PointerHeight and PointerWidth are independent members with separate calls.
                // Reading one never touches the other.
                return ocx.PointerHeight;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("PointerHeight", ActiveXInvokeKind.PropertySet);
                }
                // Each assignment is its own round trip to the control. The wrapper does not group
                // a height change with a width change.
                ocx.PointerHeight = value;
            }
        }

        [DispId(7), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual isDigitalLibrary.TxiSliderPointerStyle PointerStyle
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("PointerStyle", ActiveXInvokeKind.PropertyGet);
                }
                // The result is the control's current TxiSliderPointerStyle member, not a value
                // the wrapper remembered from an earlier set.
                return ocx.PointerStyle;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("PointerStyle", ActiveXInvokeKind.PropertySet);
                }
                // Forwarded without translation. Like the other Txi enums, any numeric value cast
                // to this type reaches the control.
                ocx.PointerStyle = value;
            }
        }

        [DispId(8), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int PointerWidth
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("PointerWidth", ActiveXInvokeKind.PropertyGet);
                }
                // Read live, like PointerHeight. A width set a moment ago is returned only if the
                // control kept it.
                return ocx.PointerWidth;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("PointerWidth", ActiveXInvokeKind.PropertySet);
                }
                // Zero and negative widths are not checked here; the int goes to the control as
                // given.
                ocx.PointerWidth = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), ComAliasName("System.UInt32"), DispId(9)]
        public virtual Color TrackColor
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("TrackColor", ActiveXInvokeKind.PropertyGet);
                }
                // Same OLE-to-Color conversion as the pointer colors above. An OLE value of
                // 0x00FFFFFF comes back with R, G and B all 255.
                return AxHost.GetColorFromOleColor(ocx.TrackColor);
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("TrackColor", ActiveXInvokeKind.PropertySet);
                }
                // Each set converts afresh, and the wrapper keeps neither the Color nor the OLE
                // value. The getter therefore always re-reads and re-converts what the control
                // stored.
                ocx.TrackColor = AxHost.GetOleColorFromColor(value);
            }
        }

        [DispId(10), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual isDigitalLibrary.TxiSliderTrackStyle TrackStyle
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("TrackStyle", ActiveXInvokeKind.PropertyGet);
                }
                // TxiSliderTrackStyle is read straight from the control with no mapping to a
                // managed enum of its own.
                return ocx.TrackStyle;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("TrackStyle", ActiveXInvokeKind.PropertySet);
                }
                // The style is forwarded as is. Changing it does not change TrackColor through
                // this wrapper.
                ocx.TrackStyle = value;
            }
        }

        /// <summary>
        /// Hex ids such as 0xB here equal the decimals used by a few neighbours; 0xB is 11.
        /// </summary>
        [DispId(11), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), ComAliasName("System.UInt32")]
        public virtual Color BackGroundColor
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("BackGroundColor", ActiveXInvokeKind.PropertyGet);
                }
                // BackGroundColor is a property of its own, separate from Control.BackColor.
                // Reading one does not read the other through this wrapper.
                return AxHost.GetColorFromOleColor(ocx.BackGroundColor);
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("BackGroundColor", ActiveXInvokeKind.PropertySet);
                }
                // Setting this does not update Control.BackColor, so the two can hold different
                // colors at once.
                ocx.BackGroundColor = AxHost.GetOleColorFromColor(value);
            }
        }

        /// <summary>
        /// Read-only; the count follows from PositionLabels rather than being set directly.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(12)]
        public virtual int PositionLabelCount
        {
            // Only a getter is declared. A derived class may override the read, but it cannot add
            // a setter through this virtual property.
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("PositionLabelCount", ActiveXInvokeKind.PropertyGet);
                }
                // Read fresh each time, so a loop that uses it as a bound makes one call into the
                // control per iteration unless the value is stored first.
                return ocx.PositionLabelCount;
            }
        }

        /// <summary>
        /// Bindable so a data source can drive the selected position; setting it goes straight to
        /// the control, which decides what events follow.
        /// </summary>
        [Bindable(BindableSupport.Default), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(13)]
        public virtual int Position
        {
            // Data binding reads through this getter too. A binding that reads before the control
            // is attached gets the exception below, just as code does.
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Position", ActiveXInvokeKind.PropertyGet);
                }
                // Returns the control's current value, including one produced by
                // SetPositionNoEvent, since both go to the same member on the control.
                return ocx.Position;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Position", ActiveXInvokeKind.PropertySet);
                }
                // A bound data source writes through this same setter. It hits the same null
                // check, and it goes through the plain Position member rather than
                // SetPositionNoEvent.
                ocx.Position = value;
            }
        }

        /// <summary>
        /// Setting this string changes the labels the control shows, and with them the value
        /// PositionLabelCount reports.
        /// </summary>
        [DispId(14), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string PositionLabels
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("PositionLabels", ActiveXInvokeKind.PropertyGet);
                }
                // The whole string is returned as the control holds it. Callers that need one
                // label at a time can use GetPositionLabel with an index instead of splitting this
                // text.
                return ocx.PositionLabels;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("PositionLabels", ActiveXInvokeKind.PropertySet);
                }
                // The string is not parsed on the managed side. How one label is separated from
                // the next is decided entirely by the control.
                ocx.PositionLabels = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(15)]
        public virtual int PositionLabelMargin
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("PositionLabelMargin", ActiveXInvokeKind.PropertyGet);
                }
                // A plain int read from the control; there is no conversion or unit change.
                return ocx.PositionLabelMargin;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("PositionLabelMargin", ActiveXInvokeKind.PropertySet);
                }
                // Forwarded without checks against PositionIndicatorMargin or any other margin on
                // this class.
                ocx.PositionLabelMargin = value;
            }
        }

        /// <summary>
        /// Fonts are converted to and from IFontDisp through AxHost; the returned Font is a new
        /// managed object, so changing it does not change the control until it is assigned back.
        /// </summary>
        [DispId(0x10), ComAliasName("stdole.IFontDisp"), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual Font PositionLabelInactiveFont
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("PositionLabelInactiveFont", ActiveXInvokeKind.PropertyGet);
                }
                // Each read yields its own Font object. Font overrides Equals, so compare two
                // reads with Equals; == on Font compares references.
                return (Font) AxHost.GetFontFromIFont(ocx.PositionLabelInactiveFont);
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("PositionLabelInactiveFont", ActiveXInvokeKind.PropertySet);
                }
                // GetIFontFromFont is declared to return object, so the cast to IFontDisp is
                // checked at run time. If the result does not implement that interface,
                // InvalidCastException is thrown here before the control is touched.
                ocx.PositionLabelInactiveFont = (stdole.IFontDisp) AxHost.GetIFontFromFont(value);
            }
        }

        [DispId(0x11), ComAliasName("stdole.IFontDisp"), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual Font PositionLabelActiveFont
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("PositionLabelActiveFont", ActiveXInvokeKind.PropertyGet);
                }
                // Converted from the control's IFontDisp on every read, like
                // PositionLabelInactiveFont.
                return (Font) AxHost.GetFontFromIFont(ocx.PositionLabelActiveFont);
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("PositionLabelActiveFont", ActiveXInvokeKind.PropertySet);
                }
                // The active and inactive fonts are separate members. Setting this one leaves
                // PositionLabelInactiveFont as it was.
                ocx.PositionLabelActiveFont = (stdole.IFontDisp) AxHost.GetIFontFromFont(value);
            }
        }

        [DispId(0x12), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int PositionIndicatorSize
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("PositionIndicatorSize", ActiveXInvokeKind.PropertyGet);
                }
                // Read live, with no conversion between the control's int and the managed value.
                return ocx.PositionIndicatorSize;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("PositionIndicatorSize", ActiveXInvokeKind.PropertySet);
                }
                // Size and margin are forwarded independently, and nothing here checks that one
                // fits within the other.
                ocx.PositionIndicatorSize = value;
            }
        }

        [DispId(0x13), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int PositionIndicatorMargin
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("PositionIndicatorMargin", ActiveXInvokeKind.PropertyGet);
                }
                // The margin is read from the control each time; no managed copy exists to fall
                // out of step.
                return ocx.PositionIndicatorMargin;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("PositionIndicatorMargin", ActiveXInvokeKind.PropertySet);
                }
                // Any int value is forwarded, including negative values.
                ocx.PositionIndicatorMargin = value;
            }
        }

        /// <summary>
        /// The id is written in decimal here and in hex on its neighbours. 20 is 0x14, which keeps
        /// the run from 0x13 to 0x15 unbroken.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), ComAliasName("System.UInt32"), DispId(20)]
        public virtual Color PositionIndicatorColor
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("PositionIndicatorColor", ActiveXInvokeKind.PropertyGet);
                }
                // Converted from the control's 32-bit OLE color to a Color on every read.
                return AxHost.GetColorFromOleColor(ocx.PositionIndicatorColor);
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("PositionIndicatorColor", ActiveXInvokeKind.PropertySet);
                }
                // Same conversion as the other color setters: red ends up in the lowest byte and
                // alpha is dropped.
                ocx.PositionIndicatorColor = AxHost.GetOleColorFromColor(value);
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(0x15)]
        public virtual bool ShowPositionIndicators
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ShowPositionIndicators", ActiveXInvokeKind.PropertyGet);
                }
                // The control's bool is read directly. The mapping between the COM boolean and a
                // C# bool is done by interop, not by this code.
                return ocx.ShowPositionIndicators;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ShowPositionIndicators", ActiveXInvokeKind.PropertySet);
                }
                // Turning indicators on or off does not change ShowPositionLabels; each flag is a
                // separate member.
                ocx.ShowPositionIndicators = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(0x16)]
        public virtual bool ShowPositionLabels
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ShowPositionLabels", ActiveXInvokeKind.PropertyGet);
                }
                // Read from the control on every access, like the other Show flags.
                return ocx.ShowPositionLabels;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ShowPositionLabels", ActiveXInvokeKind.PropertySet);
                }
                // Forwarded independently of ShowPositionIndicators, so both, either or neither
                // can be on.
                ocx.ShowPositionLabels = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(0x17)]
        public virtual isDigitalLibrary.TxiBevelStyle PositionIndicatorBevelStyle
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("PositionIndicatorBevelStyle", ActiveXInvokeKind.PropertyGet);
                }
                // PositionIndicatorBevelStyle and BorderStyle both use TxiBevelStyle. A value read
                // from one can be assigned to the other without a cast.
                return ocx.PositionIndicatorBevelStyle;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("PositionIndicatorBevelStyle", ActiveXInvokeKind.PropertySet);
                }
                // The enum is forwarded as is; BorderStyle is not changed along with it.
                ocx.PositionIndicatorBevelStyle = value;
            }
        }

        [DispId(0x18), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool ShowFocusRect
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ShowFocusRect", ActiveXInvokeKind.PropertyGet);
                }
                // A bool read straight from the control, with the same missing-control check as
                // the other properties.
                return ocx.ShowFocusRect;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ShowFocusRect", ActiveXInvokeKind.PropertySet);
                }
                // Only the control's flag changes; Windows Forms focus cues on the host are not
                // touched here.
                ocx.ShowFocusRect = value;
            }
        }

        [DispId(0x19), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int KeyArrowStepSize
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("KeyArrowStepSize", ActiveXInvokeKind.PropertyGet);
                }
                // Arrow and page step sizes are independent ints, each read live.
                return ocx.KeyArrowStepSize;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("KeyArrowStepSize", ActiveXInvokeKind.PropertySet);
                }
                // Nothing here requires KeyPageStepSize to be larger than this value, or either to
                // be positive.
                ocx.KeyArrowStepSize = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(0x1a)]
        public virtual int KeyPageStepSize
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("KeyPageStepSize", ActiveXInvokeKind.PropertyGet);
                }
                // Read from the control, like KeyArrowStepSize.
                return ocx.KeyPageStepSize;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("KeyPageStepSize", ActiveXInvokeKind.PropertySet);
                }
                // Forwarded without comparing it to KeyArrowStepSize.
                ocx.KeyPageStepSize = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(0x1b)]
        public virtual isDigitalLibrary.TxiBevelStyle BorderStyle
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("BorderStyle", ActiveXInvokeKind.PropertyGet);
                }
                // Uses TxiBevelStyle, the same enum type as PositionIndicatorBevelStyle.
                return ocx.BorderStyle;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("BorderStyle", ActiveXInvokeKind.PropertySet);
                }
                // The value goes only to the control. This class declares no border setting on the
                // host window that it could also change.
                ocx.BorderStyle = value;
            }
        }

        /// <summary>
        /// Named CtlVisible so it does not clash with Control.Visible; it reads and writes the
        /// control's own Visible property, which can differ from the host window's visibility.
        /// </summary>
        [DispId(0x1c), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool CtlVisible
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("CtlVisible", ActiveXInvokeKind.PropertyGet);
                }
                // Reads the control's own Visible member, not Control.Visible.
                return ocx.Visible;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("CtlVisible", ActiveXInvokeKind.PropertySet);
                }
                // Assigning this leaves Control.Visible as it was, so hiding the window and hiding
                // the control are separate steps.
                ocx.Visible = value;
            }
        }

        /// <summary>
        /// Unlike the other properties this does not throw when ocx is null: the value is kept on
        /// the base Control so it can be set before the control is created.
        /// </summary>
        [Browsable(true), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(-514)]
        public override bool Enabled
        {
            get
            {
                // PropsValid guards against reading the control while AxHost is still loading its
                // state; until then the base value is the one to report.
                if ((this.ocx != null) && this.PropsValid())
                {
                    // When both conditions hold, the control's value takes priority over
                    // base.Enabled. A change made inside the control is therefore what callers
                    // see.
                    return this.ocx.Enabled;
                }
                // Control.Enabled also reads false while a parent is disabled, so this fallback
                // can report false even after true was assigned.
                return base.Enabled;
            }
            set
            {
                // The base value is set first so the managed side is correct even when the control
                // is not attached and the forward below is skipped.
                base.Enabled = value;
                // Unlike other setters, this check does not throw. Assigning Enabled before the
                // control exists only records the base value.
                if (this.ocx != null)
                {
                    // Both sides get the same value, so after a successful set either branch of
                    // the getter reports it.
                    this.ocx.Enabled = value;
                }
            }
        }

        /// <summary>
        /// The id 0x3b sits next to DispId(60) on the following property; 60 is 0x3C in hex.
        /// </summary>
        [ComAliasName("System.UInt32"), DispId(0x3b), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual Color PositionLabelActiveFontColor
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("PositionLabelActiveFontColor", ActiveXInvokeKind.PropertyGet);
                }
                // A Font carries no color, so label text color is read and written only through
                // this property and its inactive counterpart.
                return AxHost.GetColorFromOleColor(ocx.PositionLabelActiveFontColor);
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("PositionLabelActiveFontColor", ActiveXInvokeKind.PropertySet);
                }
                // Converted to an OLE color like the other color setters. Changing it does not
                // touch PositionLabelActiveFont.
                ocx.PositionLabelActiveFontColor = AxHost.GetOleColorFromColor(value);
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(60), ComAliasName("System.UInt32")]
        public virtual Color PositionLabelInactiveFontColor
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("PositionLabelInactiveFontColor", ActiveXInvokeKind.PropertyGet);
                }
                // Read and converted on every access; nothing is cached.
                return AxHost.GetColorFromOleColor(ocx.PositionLabelInactiveFontColor);
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("PositionLabelInactiveFontColor", ActiveXInvokeKind.PropertySet);
                }
                // Independent of PositionLabelActiveFontColor, so active and inactive labels can
                // use any pair of colors.
                ocx.PositionLabelInactiveFontColor = AxHost.GetOleColorFromColor(value);
            }
        }

        /// <summary>
        /// Pictures cross as IPictureDisp; conversion goes through AxHost in both directions and a
        /// null image passes through to the control unchanged.
        /// </summary>
        [DispId(0x1d), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), ComAliasName("stdole.IPictureDisp")]
        public virtual Image BackGroundPicture
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("BackGroundPicture", ActiveXInvokeKind.PropertyGet);
                }
                // The picture is read from the control and converted on every access. Two reads
                // give two separate Image objects.
                return (Image) AxHost.GetPictureFromIPicture(ocx.BackGroundPicture);
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("BackGroundPicture", ActiveXInvokeKind.PropertySet);
                }
                // GetIPictureFromPicture is declared to return object, so the cast to IPictureDisp
                // is checked at run time. An InvalidCastException from it leaves the control's
                // picture unchanged.
                ocx.BackGroundPicture = (stdole.IPictureDisp) AxHost.GetIPictureFromPicture(value);
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(0x1f)]
        public virtual isDigitalLibrary.TxiSwitchSliderIndicatorStyle PositionIndicatorStyle
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("PositionIndicatorStyle", ActiveXInvokeKind.PropertyGet);
                }
                // TxiSwitchSliderIndicatorStyle is forwarded without mapping. It is a different
                // type from PointerStyle's TxiSliderPointerStyle.
                return ocx.PositionIndicatorStyle;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("PositionIndicatorStyle", ActiveXInvokeKind.PropertySet);
                }
                // Forwarded as is; no other indicator property is adjusted when it changes.
                ocx.PositionIndicatorStyle = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(0x21)]
        public virtual bool Transparent
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Transparent", ActiveXInvokeKind.PropertyGet);
                }
                // The control's own flag. It is not tied to Control.BackColor or any transparency
                // setting of the host window.
                return ocx.Transparent;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("Transparent", ActiveXInvokeKind.PropertySet);
                }
                // Forwarded independently of BackGroundColor and BackGroundPicture.
                ocx.Transparent = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(0x27)]
        public virtual int UpdateFrameRate
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("UpdateFrameRate", ActiveXInvokeKind.PropertyGet);
                }
                // Read from the control as an int; the unit is whatever the control uses, with no
                // conversion here.
                return ocx.UpdateFrameRate;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("UpdateFrameRate", ActiveXInvokeKind.PropertySet);
                }
                // Forwarded independently of AutoFrameRate. The wrapper does not switch
                // AutoFrameRate off when a rate is assigned.
                ocx.UpdateFrameRate = value;
            }
        }

        /// <summary>
        /// Read-only value supplied by the control; this wrapper does not interpret it.
        /// </summary>
        [DispId(40), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int ComponentHandle
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ComponentHandle", ActiveXInvokeKind.PropertyGet);
                }
                // Only a getter is declared. The int is returned as is, with no conversion to
                // IntPtr.
                return ocx.ComponentHandle;
            }
        }

        /// <summary>
        /// DispId 4205 and the next property's 4206 lie far above the 1 to 60 range used by the
        /// rest; dispatch ids need only be unique within their interface.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(4205)]
        public virtual bool OptionSaveAllProperties
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("OptionSaveAllProperties", ActiveXInvokeKind.PropertyGet);
                }
                // A bool read from the control, like the other option flags.
                return ocx.OptionSaveAllProperties;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("OptionSaveAllProperties", ActiveXInvokeKind.PropertySet);
                }
                // Forwarded on its own. SavePropertiesToFile and LoadPropertiesFromFile do not set
                // it themselves in this wrapper.
                ocx.OptionSaveAllProperties = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(4206)]
        public virtual bool AutoFrameRate
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("AutoFrameRate", ActiveXInvokeKind.PropertyGet);
                }
                // Read live from the control each time.
                return ocx.AutoFrameRate;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("AutoFrameRate", ActiveXInvokeKind.PropertySet);
                }
                // Setting this does not change UpdateFrameRate on the managed side; both are
                // separate calls.
                ocx.AutoFrameRate = value;
            }
        }

        /// <summary>
        /// Named CtlWidth so it does not hide Control.Width; it maps to the control's own Width,
        /// which is not kept in step with the host bounds by this class.
        /// </summary>
        [DispId(0x29), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int CtlWidth
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("CtlWidth", ActiveXInvokeKind.PropertyGet);
                }
                // The int is returned with no unit conversion to the pixels used by Control.Width.
                return ocx.Width;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("CtlWidth", ActiveXInvokeKind.PropertySet);
                }
                // The control's Width is set directly. The host window's bounds are not resized
                // along with it.
                ocx.Width = value;
            }
        }

        /// <summary>
        /// Same as CtlWidth: the control's own Height, separate from Control.Height.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(0x2a)]
        public virtual int CtlHeight
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("CtlHeight", ActiveXInvokeKind.PropertyGet);
                }
                // Read with no unit conversion, matching CtlWidth.
                return ocx.Height;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("CtlHeight", ActiveXInvokeKind.PropertySet);
                }
                // Sets only the control's Height; the host bounds are left as they are.
                ocx.Height = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(0x2b)]
        public virtual bool AutoCenter
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("AutoCenter", ActiveXInvokeKind.PropertyGet);
                }
                // A bool read straight from the control.
                return ocx.AutoCenter;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("AutoCenter", ActiveXInvokeKind.PropertySet);
                }
                // Forwarded on its own. The wrapper does not reset OffsetX or OffsetY when this
                // changes.
                ocx.AutoCenter = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(0x2c)]
        public virtual int OffsetX
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("OffsetX", ActiveXInvokeKind.PropertyGet);
                }
                // Read live; OffsetX and OffsetY come from two separate calls.
                return ocx.OffsetX;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("OffsetX", ActiveXInvokeKind.PropertySet);
                }
                // There is no combined call to move both offsets, so changing X and Y takes two
                // assignments.
                ocx.OffsetX = value;
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(0x2d)]
        public virtual int OffsetY
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("OffsetY", ActiveXInvokeKind.PropertyGet);
                }
                // Read independently of OffsetX.
                return ocx.OffsetY;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("OffsetY", ActiveXInvokeKind.PropertySet);
                }
                // Forwarded alone, with no check against OffsetX or AutoCenter.
                ocx.OffsetY = value;
            }
        }

        [DispId(0x2e), ComAliasName("System.UInt32"), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual Color PointerColor
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("PointerColor", ActiveXInvokeKind.PropertyGet);
                }
                // Converted from the control's OLE color on each read.
                return AxHost.GetColorFromOleColor(ocx.PointerColor);
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("PointerColor", ActiveXInvokeKind.PropertySet);
                }
                // Red goes to the lowest byte and alpha is dropped, as in every color setter of
                // this class.
                ocx.PointerColor = AxHost.GetOleColorFromColor(value);
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), ComAliasName("System.UInt32"), DispId(0x2f)]
        public virtual Color PointerHighLightColor
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("PointerHighLightColor", ActiveXInvokeKind.PropertyGet);
                }
                // Separate from PointerColor. Each is read through its own member on the control.
                return AxHost.GetColorFromOleColor(ocx.PointerHighLightColor);
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("PointerHighLightColor", ActiveXInvokeKind.PropertySet);
                }
                // Setting the highlight leaves PointerColor as it was.
                ocx.PointerHighLightColor = AxHost.GetOleColorFromColor(value);
            }
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(0x30), ComAliasName("stdole.IPictureDisp")]
        public virtual Image PointerBitmap
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("PointerBitmap", ActiveXInvokeKind.PropertyGet);
                }
                // Converted to an Image on every read, as BackGroundPicture is.
                return (Image) AxHost.GetPictureFromIPicture(ocx.PointerBitmap);
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("PointerBitmap", ActiveXInvokeKind.PropertySet);
                }
                // The same run-time cast to IPictureDisp as BackGroundPicture; a failed cast
                // throws before the control is changed.
                ocx.PointerBitmap = (stdole.IPictureDisp) AxHost.GetIPictureFromPicture(value);
            }
        }

        [DispId(0x31), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool ShowDisabledState
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ShowDisabledState", ActiveXInvokeKind.PropertyGet);
                }
                // A bool read from the control. Enabled is not consulted when computing it.
                return ocx.ShowDisabledState;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("ShowDisabledState", ActiveXInvokeKind.PropertySet);
                }
                // Forwarded alone. Enabled is not changed by setting this flag.
                ocx.ShowDisabledState = value;
            }
        }

        [DispId(0x32), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual bool PointerFillEnabled
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("PointerFillEnabled", ActiveXInvokeKind.PropertyGet);
                }
                // Read live from the control.
                return ocx.PointerFillEnabled;
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("PointerFillEnabled", ActiveXInvokeKind.PropertySet);
                }
                // Forwarded alone. The wrapper does not touch PointerFillColor when this changes.
                ocx.PointerFillEnabled = value;
            }
        }

        [ComAliasName("System.UInt32"), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DispId(0x33)]
        public virtual Color PointerFillColor
        {
            get
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("PointerFillColor", ActiveXInvokeKind.PropertyGet);
                }
                // Converted from the control's OLE color on every read.
                return AxHost.GetColorFromOleColor(ocx.PointerFillColor);
            }
            set
            {
                if (ocx == null)
                {
                    throw new AxHost.InvalidActiveXStateException("PointerFillColor", ActiveXInvokeKind.PropertySet);
                }
                // Setting the color does not set PointerFillEnabled through this wrapper.
                ocx.PointerFillColor = AxHost.GetOleColorFromColor(value);
            }
        }

        /// <summary>
        /// Lock-free add and remove: the current delegate is combined with the new one and swapped
        /// in only if no other thread changed the field meanwhile, otherwise the loop retries with
        /// the newer value.
        /// </summary>
        public event IiSwitchSliderXEvents_OnKeyPressEventHandler OnKeyPress
        {
            add
            {
                IiSwitchSliderXEvents_OnKeyPressEventHandler snapshot;
                IiSwitchSliderXEvents_OnKeyPressEventHandler current = this.keyPressHandler;
                // Worked example: the field holds A, and two threads add B and C at once. Both
                // snapshot A. The first exchange stores A+B and returns A, so its loop ends. The
                // second finds A+B instead of A and gets A+B back, so it loops and stores A+B+C.
                do
                {
                    snapshot = current;
                    // Combine appends value to the end of the invocation list. Combine(null, h) is
                    // just h, so the first subscriber turns a null field into a single delegate.
                    IiSwitchSliderXEvents_OnKeyPressEventHandler updated = (IiSwitchSliderXEvents_OnKeyPressEventHandler) Delegate.Combine(snapshot, value);
                    // CompareExchange returns the value it found; if that is not the snapshot we
                    // combined from, another thread won the race and the loop retries.
                    current = Interlocked.CompareExchange<IiSwitchSliderXEvents_OnKeyPressEventHandler>(ref this.keyPressHandler, updated, snapshot);
                }
                while (current != snapshot);
            }
            remove
            {
                IiSwitchSliderXEvents_OnKeyPressEventHandler snapshot;
                IiSwitchSliderXEvents_OnKeyPressEventHandler current = this.keyPressHandler;
                do
                {
                    // Worked example for duplicates: if the list is A, B, A and A is removed,
                    // Delegate.Remove drops the last A and leaves A, B.
                    snapshot = current;
                    // Removing a handler that was never added leaves the list as it was; removing
                    // the last one sets the field to null, which the Raise methods check for.
                    IiSwitchSliderXEvents_OnKeyPressEventHandler updated = (IiSwitchSliderXEvents_OnKeyPressEventHandler) Delegate.Remove(snapshot, value);
                    // The same compare-and-retry step as in add. A concurrent add that lands first
                    // makes this pass retry and remove from the newer list.
                    current = Interlocked.CompareExchange<IiSwitchSliderXEvents_OnKeyPressEventHandler>(ref this.keyPressHandler, updated, snapshot);
                }
                while (current != snapshot);
            }
        }

        public event EventHandler OnPositionChange
        {
            // Adding the same handler twice puts it in the list twice, so it runs twice per raise.
            add
            {
                EventHandler snapshot;
                EventHandler current = this.positionChangeHandler;
                do
                {
                    snapshot = current;
                    // The local snapshot is refreshed from current on every pass. A retry
                    // therefore combines with the list that won, not the stale one.
                    EventHandler updated = (EventHandler) Delegate.Combine(snapshot, value);
                    current = Interlocked.CompareExchange<EventHandler>(ref this.positionChangeHandler, updated, snapshot);
                }
                while (current != snapshot);
            }
            remove
            {
                EventHandler snapshot;
                EventHandler current = this.positionChangeHandler;
                do
                {
                    snapshot = current;
                    // Remove(snapshot, null) returns snapshot. Removing null changes nothing and
                    // finishes on the first pass.
                    EventHandler updated = (EventHandler) Delegate.Remove(snapshot, value);
                    current = Interlocked.CompareExchange<EventHandler>(ref this.positionChangeHandler, updated, snapshot);
                }
                while (current != snapshot);
            }
        }

        public event EventHandler OnClick
        {
            add
            {
                EventHandler snapshot;
                EventHandler current = this.clickHandler;
                do
                {
                    snapshot = current;
                    // Combine(snapshot, null) returns snapshot unchanged, so adding null succeeds
                    // without altering the subscribers.
                    EventHandler updated = (EventHandler) Delegate.Combine(snapshot, value);
                    current = Interlocked.CompareExchange<EventHandler>(ref this.clickHandler, updated, snapshot);
                }
                while (current != snapshot);
            }
            remove
            {
                EventHandler snapshot;
                EventHandler current = this.clickHandler;
                do
                {
                    snapshot = current;
                    // Remove matches by method and target. An anonymous method written a second
                    // time at the remove site is a different method, does not match, and leaves
                    // the first one subscribed.
                    EventHandler updated = (EventHandler) Delegate.Remove(snapshot, value);
                    current = Interlocked.CompareExchange<EventHandler>(ref this.clickHandler, updated, snapshot);
                }
                while (current != snapshot);
            }
        }

        public event EventHandler OnDblClick
        {
            add
            {
                EventHandler snapshot;
                EventHandler current = this.dblClickHandler;
                do
                {
                    snapshot = current;
                    EventHandler updated = (EventHandler) Delegate.Combine(snapshot, value);
                    // Delegates are immutable, so the discarded updated value on a retry is never
                    // seen by other threads. A retry costs only another Combine and exchange.
                    current = Interlocked.CompareExchange<EventHandler>(ref this.dblClickHandler, updated, snapshot);
                }
                while (current != snapshot);
            }
            remove
            {
                EventHandler snapshot;
                EventHandler current = this.dblClickHandler;
                do
                {
                    snapshot = current;
                    EventHandler updated = (EventHandler) Delegate.Remove(snapshot, value);
                    current = Interlocked.CompareExchange<EventHandler>(ref this.dblClickHandler, updated, snapshot);
                }
                while (current != snapshot);
            }
        }

        public event IiSwitchSliderXEvents_OnMouseDownEventHandler OnMouseDown
        {
            add
            {
                IiSwitchSliderXEvents_OnMouseDownEventHandler snapshot;
                IiSwitchSliderXEvents_OnMouseDownEventHandler current = this.mouseDownHandler;
                do
                {
                    snapshot = current;
                    IiSwitchSliderXEvents_OnMouseDownEventHandler updated = (IiSwitchSliderXEvents_OnMouseDownEventHandler) Delegate.Combine(snapshot, value);
                    // The exchange targets the field by ref. The comparison is against the field's
                    // live value, not the local copy taken before the loop.
                    current = Interlocked.CompareExchange<IiSwitchSliderXEvents_OnMouseDownEventHandler>(ref this.mouseDownHandler, updated, snapshot);
                }
                while (current != snapshot);
            }
            remove
            {
                IiSwitchSliderXEvents_OnMouseDownEventHandler snapshot;
                IiSwitchSliderXEvents_OnMouseDownEventHandler current = this.mouseDownHandler;
                do
                {
                    snapshot = current;
                    // One remove takes out only one copy. A handler added twice needs two removes
                    // before it stops running.
                    IiSwitchSliderXEvents_OnMouseDownEventHandler updated = (IiSwitchSliderXEvents_OnMouseDownEventHandler) Delegate.Remove(snapshot, value);
                    current = Interlocked.CompareExchange<IiSwitchSliderXEvents_OnMouseDownEventHandler>(ref this.mouseDownHandler, updated, snapshot);
                }
                while (current != snapshot);
            }
        }

        public event IiSwitchSliderXEvents_OnMouseMoveEventHandler OnMouseMove
        {
            add
            {
                IiSwitchSliderXEvents_OnMouseMoveEventHandler snapshot;
                IiSwitchSliderXEvents_OnMouseMoveEventHandler current = this.mouseMoveHandler;
                do
                {
                    snapshot = current;
                    // Subscribing inside a running OnMouseMove handler does not affect the
                    // invocation in progress, which uses the delegate already read. The new
                    // handler first runs on the next raise.
                    IiSwitchSliderXEvents_OnMouseMoveEventHandler updated = (IiSwitchSliderXEvents_OnMouseMoveEventHandler) Delegate.Combine(snapshot, value);
                    current = Interlocked.CompareExchange<IiSwitchSliderXEvents_OnMouseMoveEventHandler>(ref this.mouseMoveHandler, updated, snapshot);
                }
                while (current != snapshot);
            }
            remove
            {
                IiSwitchSliderXEvents_OnMouseMoveEventHandler snapshot;
                IiSwitchSliderXEvents_OnMouseMoveEventHandler current = this.mouseMoveHandler;
                do
                {
                    snapshot = current;
                    IiSwitchSliderXEvents_OnMouseMoveEventHandler updated = (IiSwitchSliderXEvents_OnMouseMoveEventHandler) Delegate.Remove(snapshot, value);
                    current = Interlocked.CompareExchange<IiSwitchSliderXEvents_OnMouseMoveEventHandler>(ref this.mouseMoveHandler, updated, snapshot);
                }
                while (current != snapshot);
            }
        }

        public event IiSwitchSliderXEvents_OnMouseUpEventHandler OnMouseUp
        {
            add
            {
                IiSwitchSliderXEvents_OnMouseUpEventHandler snapshot;
                IiSwitchSliderXEvents_OnMouseUpEventHandler current = this.mouseUpHandler;
                do
                {
                    snapshot = current;
                    IiSwitchSliderXEvents_OnMouseUpEventHandler updated = (IiSwitchSliderXEvents_OnMouseUpEventHandler) Delegate.Combine(snapshot, value);
                    current = Interlocked.CompareExchange<IiSwitchSliderXEvents_OnMouseUpEventHandler>(ref this.mouseUpHandler, updated, snapshot);
                }
                while (current != snapshot);
            }
            remove
            {
                IiSwitchSliderXEvents_OnMouseUpEventHandler snapshot;
                IiSwitchSliderXEvents_OnMouseUpEventHandler current = this.mouseUpHandler;
                do
                {
                    snapshot = current;
                    // Removing a handler during a raise likewise leaves the running invocation
                    // untouched; the change shows from the next raise.
                    IiSwitchSliderXEvents_OnMouseUpEventHandler updated = (IiSwitchSliderXEvents_OnMouseUpEventHandler) Delegate.Remove(snapshot, value);
                    current = Interlocked.CompareExchange<IiSwitchSliderXEvents_OnMouseUpEventHandler>(ref this.mouseUpHandler, updated, snapshot);
                }
                while (current != snapshot);
            }
        }

        public event IiSwitchSliderXEvents_OnKeyDownEventHandler OnKeyDown
        {
            add
            {
                IiSwitchSliderXEvents_OnKeyDownEventHandler snapshot;
                IiSwitchSliderXEvents_OnKeyDownEventHandler current = this.keyDownHandler;
                do
                {
                    snapshot = current;
                    // Combine returns a plain Delegate, so the cast to this event's own handler
                    // type is required before the exchange.
                    IiSwitchSliderXEvents_OnKeyDownEventHandler updated = (IiSwitchSliderXEvents_OnKeyDownEventHandler) Delegate.Combine(snapshot, value);
                    current = Interlocked.CompareExchange<IiSwitchSliderXEvents_OnKeyDownEventHandler>(ref this.keyDownHandler, updated, snapshot);
                }
                while (current != snapshot);
            }
            remove
            {
                IiSwitchSliderXEvents_OnKeyDownEventHandler snapshot;
                IiSwitchSliderXEvents_OnKeyDownEventHandler current = this.keyDownHandler;
                do
                {
                    snapshot = current;
                    IiSwitchSliderXEvents_OnKeyDownEventHandler updated = (IiSwitchSliderXEvents_OnKeyDownEventHandler) Delegate.Remove(snapshot, value);
                    current = Interlocked.CompareExchange<IiSwitchSliderXEvents_OnKeyDownEventHandler>(ref this.keyDownHandler, updated, snapshot);
                }
                while (current != snapshot);
            }
        }

        public event IiSwitchSliderXEvents_OnKeyUpEventHandler OnKeyUp
        {
            add
            {
                IiSwitchSliderXEvents_OnKeyUpEventHandler snapshot;
                IiSwitchSliderXEvents_OnKeyUpEventHandler current = this.keyUpHandler;
                do
                {
                    snapshot = current;
                    // The cast succeeds because both operands share the same delegate type.
                    // Delegate.Combine throws if the types differ.
                    IiSwitchSliderXEvents_OnKeyUpEventHandler updated = (IiSwitchSliderXEvents_OnKeyUpEventHandler) Delegate.Combine(snapshot, value);
                    current = Interlocked.CompareExchange<IiSwitchSliderXEvents_OnKeyUpEventHandler>(ref this.keyUpHandler, updated, snapshot);
                }
                while (current != snapshot);
            }
            remove
            {
                IiSwitchSliderXEvents_OnKeyUpEventHandler snapshot;
                IiSwitchSliderXEvents_OnKeyUpEventHandler current = this.keyUpHandler;
                do
                {
                    snapshot = current;
                    IiSwitchSliderXEvents_OnKeyUpEventHandler updated = (IiSwitchSliderXEvents_OnKeyUpEventHandler) Delegate.Remove(snapshot, value);
                    current = Interlocked.CompareExchange<IiSwitchSliderXEvents_OnKeyUpEventHandler>(ref this.keyUpHandler, updated, snapshot);
                }
                while (current != snapshot);
            }
        }

        /// <summary>
        /// Default event for the designer; a separate event from OnPositionChange, which is also
        /// raised when Position is set from code.
        /// </summary>
        public event EventHandler OnPositionChangeUser
        {
            add
            {
                EventHandler snapshot;
                EventHandler current = this.positionChangeUserHandler;
                do
                {
                    snapshot = current;
                    // This list is separate from OnPositionChange. A handler subscribed to both
                    // runs once for each Raise method the multicaster calls.
                    EventHandler updated = (EventHandler) Delegate.Combine(snapshot, value);
                    current = Interlocked.CompareExchange<EventHandler>(ref this.positionChangeUserHandler, updated, snapshot);
                }
                while (current != snapshot);
            }
            remove
            {
                EventHandler snapshot;
                EventHandler current = this.positionChangeUserHandler;
                do
                {
                    snapshot = current;
                    EventHandler updated = (EventHandler) Delegate.Remove(snapshot, value);
                    current = Interlocked.CompareExchange<EventHandler>(ref this.positionChangeUserHandler, updated, snapshot);
                }
                while (current != snapshot);
            }
        }

        public event IiSwitchSliderXEvents_OnNewOPCDataEventHandler OnNewOPCData
        {
            add
            {
                IiSwitchSliderXEvents_OnNewOPCDataEventHandler snapshot;
                IiSwitchSliderXEvents_OnNewOPCDataEventHandler current = this.newOPCDataHandler;
                do
                {
                    snapshot = current;
                    // The add accessors of OnNewOPCData and OnBeforeNewOPCData never touch each
                    // other's field. The order of subscription between the two has no effect on
                    // which list is raised first.
                    IiSwitchSliderXEvents_OnNewOPCDataEventHandler updated = (IiSwitchSliderXEvents_OnNewOPCDataEventHandler) Delegate.Combine(snapshot, value);
                    current = Interlocked.CompareExchange<IiSwitchSliderXEvents_OnNewOPCDataEventHandler>(ref this.newOPCDataHandler, updated, snapshot);
                }
                while (current != snapshot);
            }
            remove
            {
                IiSwitchSliderXEvents_OnNewOPCDataEventHandler snapshot;
                IiSwitchSliderXEvents_OnNewOPCDataEventHandler current = this.newOPCDataHandler;
                do
                {
                    snapshot = current;
                    IiSwitchSliderXEvents_OnNewOPCDataEventHandler updated = (IiSwitchSliderXEvents_OnNewOPCDataEventHandler) Delegate.Remove(snapshot, value);
                    current = Interlocked.CompareExchange<IiSwitchSliderXEvents_OnNewOPCDataEventHandler>(ref this.newOPCDataHandler, updated, snapshot);
                }
                while (current != snapshot);
            }
        }

        public event IiSwitchSliderXEvents_OnBeforeNewOPCDataEventHandler OnBeforeNewOPCData
        {
            add
            {
                IiSwitchSliderXEvents_OnBeforeNewOPCDataEventHandler snapshot;
                IiSwitchSliderXEvents_OnBeforeNewOPCDataEventHandler current = this.beforeNewOPCDataHandler;
                do
                {
                    snapshot = current;
                    // The same lock-free combine as the other events, applied to the
                    // OnBeforeNewOPCData list only.
                    IiSwitchSliderXEvents_OnBeforeNewOPCDataEventHandler updated = (IiSwitchSliderXEvents_OnBeforeNewOPCDataEventHandler) Delegate.Combine(snapshot, value);
                    current = Interlocked.CompareExchange<IiSwitchSliderXEvents_OnBeforeNewOPCDataEventHandler>(ref this.beforeNewOPCDataHandler, updated, snapshot);
                }
                while (current != snapshot);
            }
            remove
            {
                IiSwitchSliderXEvents_OnBeforeNewOPCDataEventHandler snapshot;
                IiSwitchSliderXEvents_OnBeforeNewOPCDataEventHandler current = this.beforeNewOPCDataHandler;
                do
                {
                    snapshot = current;
                    IiSwitchSliderXEvents_OnBeforeNewOPCDataEventHandler updated = (IiSwitchSliderXEvents_OnBeforeNewOPCDataEventHandler) Delegate.Remove(snapshot, value);
                    current = Interlocked.CompareExchange<IiSwitchSliderXEvents_OnBeforeNewOPCDataEventHandler>(ref this.beforeNewOPCDataHandler, updated, snapshot);
                }
                while (current != snapshot);
            }
        }

        public event EventHandler OnPositionChangeFinished
        {
            add
            {
                EventHandler snapshot;
                EventHandler current = this.positionChangeFinishedHandler;
                do
                {
                    snapshot = current;
                    // Subscribing needs no attached control. Handlers can be added before the
                    // handle exists and start receiving calls once CreateSink has connected.
                    EventHandler updated = (EventHandler) Delegate.Combine(snapshot, value);
                    current = Interlocked.CompareExchange<EventHandler>(ref this.positionChangeFinishedHandler, updated, snapshot);
                }
                while (current != snapshot);
            }
            remove
            {
                EventHandler snapshot;
                EventHandler current = this.positionChangeFinishedHandler;
                do
                {
                    snapshot = current;
                    // Removing the last handler leaves the field null. The matching Raise method
                    // then returns without calling anything.
                    EventHandler updated = (EventHandler) Delegate.Remove(snapshot, value);
                    current = Interlocked.CompareExchange<EventHandler>(ref this.positionChangeFinishedHandler, updated, snapshot);
                }
                while (current != snapshot);
            }
        }

        /// <summary>
        /// The index refers to an item slot in the control, such as the one returned by OPCAddItem;
        /// this wrapper does not range-check it and passes it on as is.
        /// </summary>
        public virtual void OPCItemActivate(int index)
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("OPCItemActivate", ActiveXInvokeKind.MethodInvoke);
            }
            // Forwarded even if the item is already active; GetOPCItemActive reads the control's
            // view first if that matters.
            ocx.OPCItemActivate(index);
        }

        public virtual void OPCItemDeactivate(int index)
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("OPCItemDeactivate", ActiveXInvokeKind.MethodInvoke);
            }
            // The wrapper keeps no per-item state, so calling this twice simply forwards twice.
            ocx.OPCItemDeactivate(index);
        }

        public virtual string GetOPCItemComputerName(int index)
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetOPCItemComputerName", ActiveXInvokeKind.MethodInvoke);
            }
            // Each getter in this group returns one field of one item. Reading an item's full
            // setup takes several round trips.
            return ocx.GetOPCItemComputerName(index);
        }

        public virtual string GetOPCItemServerName(int index)
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetOPCItemServerName", ActiveXInvokeKind.MethodInvoke);
            }
            // The string comes straight from the control, with no trimming or default substituted
            // here.
            return ocx.GetOPCItemServerName(index);
        }

        public virtual string GetOPCItemItemName(int index)
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetOPCItemItemName", ActiveXInvokeKind.MethodInvoke);
            }
            // Read like the other name getters, by index and without a range check.
            return ocx.GetOPCItemItemName(index);
        }

        public virtual string GetOPCItemPropertyName(int index)
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetOPCItemPropertyName", ActiveXInvokeKind.MethodInvoke);
            }
            // Forwarded with the index unchanged.
            return ocx.GetOPCItemPropertyName(index);
        }

        public virtual bool GetOPCItemAutoConnect(int index)
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetOPCItemAutoConnect", ActiveXInvokeKind.MethodInvoke);
            }
            // The bool is returned as the control reports it.
            return ocx.GetOPCItemAutoConnect(index);
        }

        public virtual int GetOPCItemUpdateRate(int index)
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetOPCItemUpdateRate", ActiveXInvokeKind.MethodInvoke);
            }
            // Returned as an int; any unit is the control's, with no conversion here.
            return ocx.GetOPCItemUpdateRate(index);
        }

        public virtual void SetOPCItemComputerName(int index, string value)
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetOPCItemComputerName", ActiveXInvokeKind.MethodInvoke);
            }
            // Sets one field only. Changing computer, server and item names for one item means
            // three separate calls, and the control sees each change as it arrives.
            ocx.SetOPCItemComputerName(index, value);
        }

        public virtual void SetOPCItemServerName(int index, string value)
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetOPCItemServerName", ActiveXInvokeKind.MethodInvoke);
            }
            // Forwarded alone; the other name fields of the item are not touched.
            ocx.SetOPCItemServerName(index, value);
        }

        public virtual void SetOPCItemItemName(int index, string value)
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetOPCItemItemName", ActiveXInvokeKind.MethodInvoke);
            }
            // The value string is passed as given, with no validation of its form.
            ocx.SetOPCItemItemName(index, value);
        }

        public virtual void SetOPCItemPropertyName(int index, string value)
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetOPCItemPropertyName", ActiveXInvokeKind.MethodInvoke);
            }
            // Forwarded with no check that the index refers to an existing item.
            ocx.SetOPCItemPropertyName(index, value);
        }

        public virtual void SetOPCItemAutoConnect(int index, bool value)
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetOPCItemAutoConnect", ActiveXInvokeKind.MethodInvoke);
            }
            // The bool goes straight to the control for the given index.
            ocx.SetOPCItemAutoConnect(index, value);
        }

        public virtual void SetOPCItemUpdateRate(int index, int value)
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetOPCItemUpdateRate", ActiveXInvokeKind.MethodInvoke);
            }
            // The rate is forwarded as an int with no range check.
            ocx.SetOPCItemUpdateRate(index, value);
        }

        public virtual void OPCItemLoaded(int index)
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("OPCItemLoaded", ActiveXInvokeKind.MethodInvoke);
            }
            // Forwarded by index like the other per-item calls; the wrapper adds no step before or
            // after.
            ocx.OPCItemLoaded(index);
        }

        /// <summary>
        /// Returns the control's own object pointer as a 32-bit int, so the value only fits in a
        /// 32-bit process.
        /// </summary>
        public virtual int GetObjectPointer()
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetObjectPointer", ActiveXInvokeKind.MethodInvoke);
            }
            // The int is returned unchanged and not wrapped in IntPtr.
            return ocx.GetObjectPointer();
        }

        /// <summary>
        /// Returns the encoded image as whatever the control hands back, typed as object; callers
        /// cast it to a byte array themselves.
        /// </summary>
        public virtual object GetBytesJPEG(int compression, bool progressive)
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetBytesJPEG", ActiveXInvokeKind.MethodInvoke);
            }
            // compression and progressive are forwarded with no range or combination checks.
            return ocx.GetBytesJPEG(compression, progressive);
        }

        public virtual void SavePropertiesToFile(string fileName)
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SavePropertiesToFile", ActiveXInvokeKind.MethodInvoke);
            }
            // The file name is not resolved or checked here. No existence or permission test is
            // made before the call.
            ocx.SavePropertiesToFile(fileName);
        }

        public virtual void LoadPropertiesFromFile(string fileName)
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("LoadPropertiesFromFile", ActiveXInvokeKind.MethodInvoke);
            }
            // Loading can change many properties at once. The wrappers cache nothing, so later
            // reads see the loaded state; only Enabled keeps a base copy that a load does not
            // update.
            ocx.LoadPropertiesFromFile(fileName);
        }

        /// <summary>
        /// The device context handle is passed as a 32-bit int, which limits this call to 32-bit
        /// processes.
        /// </summary>
        public virtual void iPaintToDC(int x, int y, bool transparent, int dC)
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("iPaintToDC", ActiveXInvokeKind.MethodInvoke);
            }
            // x and y are passed alongside the handle without being translated between coordinate
            // systems here.
            ocx.iPaintToDC(x, y, transparent, dC);
        }

        public virtual void OPCItemUpdateResume(int index)
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("OPCItemUpdateResume", ActiveXInvokeKind.MethodInvoke);
            }
            // Resume is forwarded one for one; GetOPCItemUpdateSuspended reports the control's
            // resulting state.
            ocx.OPCItemUpdateResume(index);
        }

        public virtual void OPCItemUpdateSuspend(int index)
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("OPCItemUpdateSuspend", ActiveXInvokeKind.MethodInvoke);
            }
            // Suspend is forwarded without counting, so the wrapper cannot tell how many suspends
            // are pending.
            ocx.OPCItemUpdateSuspend(index);
        }

        public virtual object GetOPCItemData(int index)
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetOPCItemData", ActiveXInvokeKind.MethodInvoke);
            }
            // The object is the COM value unpacked by interop, so its run-time type depends on the
            // item's data. Check it before casting.
            return ocx.GetOPCItemData(index);
        }

        public virtual short GetOPCItemQuality(int index)
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetOPCItemQuality", ActiveXInvokeKind.MethodInvoke);
            }
            // Returned as a short, exactly as the control gives it.
            return ocx.GetOPCItemQuality(index);
        }

        public virtual double GetOPCItemTimeStamp(int index)
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetOPCItemTimeStamp", ActiveXInvokeKind.MethodInvoke);
            }
            // Returned as a double with no conversion; turning it into a DateTime is left to the
            // caller.
            return ocx.GetOPCItemTimeStamp(index);
        }

        public virtual void SetOPCItemData(int index, object value)
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetOPCItemData", ActiveXInvokeKind.MethodInvoke);
            }
            // The object is packed for COM by interop. A type interop cannot pass fails in this
            // call rather than in the control.
            ocx.SetOPCItemData(index, value);
        }

        public virtual bool GetOPCItemActive(int index)
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetOPCItemActive", ActiveXInvokeKind.MethodInvoke);
            }
            // Read live, so it reflects calls made through OPCItemActivate, OPCItemDeactivate and
            // OPCItemActivateSuspend.
            return ocx.GetOPCItemActive(index);
        }

        public virtual string GetOPCItemGroupName(int index)
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetOPCItemGroupName", ActiveXInvokeKind.MethodInvoke);
            }
            // The group name is returned as the control holds it.
            return ocx.GetOPCItemGroupName(index);
        }

        public virtual void SetOPCItemGroupName(int index, string value)
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetOPCItemGroupName", ActiveXInvokeKind.MethodInvoke);
            }
            // Forwarded alone; the item's other fields are not changed.
            ocx.SetOPCItemGroupName(index, value);
        }

        public virtual void OPCDeleteItem(int index)
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("OPCDeleteItem", ActiveXInvokeKind.MethodInvoke);
            }
            // The index is not checked against OPCItemCount before forwarding.
            ocx.OPCDeleteItem(index);
        }

        public virtual void OPCItemActivateSuspend(int index)
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("OPCItemActivateSuspend", ActiveXInvokeKind.MethodInvoke);
            }
            // Forwarded by index like OPCItemActivate, with no state kept here.
            ocx.OPCItemActivateSuspend(index);
        }

        public virtual object GetBytesPNG(int compression)
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetBytesPNG", ActiveXInvokeKind.MethodInvoke);
            }
            // Like GetBytesJPEG, the result is typed as object and holds whatever the control
            // returns. compression is not range-checked.
            return ocx.GetBytesPNG(compression);
        }

        public virtual void SaveImageToPNG(string fileName, int compression)
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SaveImageToPNG", ActiveXInvokeKind.MethodInvoke);
            }
            // The file name and compression go to the control untouched; the path is not checked
            // here.
            ocx.SaveImageToPNG(fileName, compression);
        }

        /// <summary>
        /// quality is filled in by the control on return, alongside the value read at call time.
        /// </summary>
        public virtual object GetOPCItemDataNow(int index, ref short quality)
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetOPCItemDataNow", ActiveXInvokeKind.MethodInvoke);
            }
            return ocx.GetOPCItemDataNow(index, ref quality);
        }

        public virtual bool GetOPCItemUpdateSuspended(int index)
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetOPCItemUpdateSuspended", ActiveXInvokeKind.MethodInvoke);
            }
            // Read from the control each time and not derived from earlier suspend or resume
            // calls.
            return ocx.GetOPCItemUpdateSuspended(index);
        }

        public virtual double GetOPCItemScalar(int index)
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetOPCItemScalar", ActiveXInvokeKind.MethodInvoke);
            }
            // Scalar and offset are two independent doubles. The wrapper applies neither to data
            // returned by GetOPCItemData.
            return ocx.GetOPCItemScalar(index);
        }

        public virtual double GetOPCItemOffset(int index)
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetOPCItemOffset", ActiveXInvokeKind.MethodInvoke);
            }
            // Read live, separately from GetOPCItemScalar.
            return ocx.GetOPCItemOffset(index);
        }

        public virtual void SetOPCItemScalar(int index, double value)
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetOPCItemScalar", ActiveXInvokeKind.MethodInvoke);
            }
            // Forwarded as given. A scalar of zero is not rejected here.
            ocx.SetOPCItemScalar(index, value);
        }

        public virtual void SetOPCItemOffset(int index, double value)
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetOPCItemOffset", ActiveXInvokeKind.MethodInvoke);
            }
            // Setting the offset leaves the scalar as it was.
            ocx.SetOPCItemOffset(index, value);
        }

        /// <summary>
        /// Throws like the other members when the control is not attached, so the about-box verb
        /// only works once the control exists.
        /// </summary>
        public virtual void AboutBox()
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("AboutBox", ActiveXInvokeKind.MethodInvoke);
            }
            ocx.AboutBox();
        }

        public virtual string GetPositionLabel(int index)
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("GetPositionLabel", ActiveXInvokeKind.MethodInvoke);
            }
            // The index is not checked against PositionLabelCount; an out-of-range value goes to
            // the control as is.
            return ocx.GetPositionLabel(index);
        }

        public virtual void ShowPropertyEditor()
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("ShowPropertyEditor", ActiveXInvokeKind.MethodInvoke);
            }
            // Forwarded with no arguments; any window this opens belongs to the control.
            ocx.ShowPropertyEditor();
        }

        /// <summary>
        /// Changes Position without raising the change events that setting Position does.
        /// </summary>
        public virtual void SetPositionNoEvent(int value)
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SetPositionNoEvent", ActiveXInvokeKind.MethodInvoke);
            }
            ocx.SetPositionNoEvent(value);
        }

        public virtual void RepaintAll()
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("RepaintAll", ActiveXInvokeKind.MethodInvoke);
            }
            // Forwarded alone, without calling Invalidate or Refresh on the host window.
            ocx.RepaintAll();
        }

        /// <summary>
        /// Pair with EndUpdate; calls are forwarded one for one, so an unmatched BeginUpdate leaves
        /// the control's repainting held.
        /// </summary>
        public virtual void BeginUpdate()
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("BeginUpdate", ActiveXInvokeKind.MethodInvoke);
            }
            ocx.BeginUpdate();
        }

        public virtual void EndUpdate()
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("EndUpdate", ActiveXInvokeKind.MethodInvoke);
            }
            // An EndUpdate with no prior BeginUpdate is still forwarded, because the wrapper
            // tracks no nesting depth.
            ocx.EndUpdate();
        }

        /// <summary>
        /// Pair with Unlock; the wrapper adds no counting of its own.
        /// </summary>
        public virtual void Lock()
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("Lock", ActiveXInvokeKind.MethodInvoke);
            }
            ocx.Lock();
        }

        public virtual void Unlock()
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("Unlock", ActiveXInvokeKind.MethodInvoke);
            }
            // Forwarded without checking that Lock was called first.
            ocx.Unlock();
        }

        public virtual void SaveImageToBitmap(string fileName)
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SaveImageToBitmap", ActiveXInvokeKind.MethodInvoke);
            }
            // The path is passed unchanged; an existing file is not checked for or removed here.
            ocx.SaveImageToBitmap(fileName);
        }

        public virtual void SaveImageToMetaFile(string fileName)
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SaveImageToMetaFile", ActiveXInvokeKind.MethodInvoke);
            }
            // Forwarded like SaveImageToBitmap, with the file name untouched.
            ocx.SaveImageToMetaFile(fileName);
        }

        public virtual void SaveImageToJPEG(string fileName, int compression, bool progressive)
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("SaveImageToJPEG", ActiveXInvokeKind.MethodInvoke);
            }
            // compression and progressive are passed as given, matching GetBytesJPEG's arguments.
            ocx.SaveImageToJPEG(fileName, compression, progressive);
        }

        /// <summary>
        /// Returns the slot index that the per-item methods above take.
        /// </summary>
        public virtual int OPCAddItem()
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("OPCAddItem", ActiveXInvokeKind.MethodInvoke);
            }
            return ocx.OPCAddItem();
        }

        public virtual int OPCItemCount()
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("OPCItemCount", ActiveXInvokeKind.MethodInvoke);
            }
            // Read from the control on each call. This wrapper does not keep it in step when items
            // are added or deleted.
            return ocx.OPCItemCount();
        }

        public virtual void OPCRemoveAllItems()
        {
            if (ocx == null)
            {
                throw new AxHost.InvalidActiveXStateException("OPCRemoveAllItems", ActiveXInvokeKind.MethodInvoke);
            }
            // The wrapper keeps no list of item indexes, so nothing on the managed side needs
            // clearing here.
            ocx.OPCRemoveAllItems();
        }

        /// <summary>
        /// AxHost calls this once the control exists; a failure to connect is swallowed, so the
        /// control still works but none of the events below fire.
        /// </summary>
        protected override void CreateSink()
        {
            // One try covers both steps. If the cookie constructor throws, eventMulticaster is
            // already assigned while cookie stays null. That includes the case where ocx is still
            // null and no connection point can be found.
            try
            {
                // The multicaster is built first because the cookie constructor needs the sink
                // object. It receives this wrapper so that its callbacks can reach the Raise
                // methods.
                this.eventMulticaster = new AxiSwitchSliderXEventMulticaster(this);
                // Connects the multicaster to the control's outgoing event interface; the cookie
                // is kept for DetachSink.
                this.cookie = new ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(isDigitalLibrary.IiSwitchSliderXEvents));
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Any failure here is ignored, including a cookie that is still null because CreateSink
        /// failed.
        /// </summary>
        protected override void DetachSink()
        {
            try
            {
                // The cookie field is not cleared afterward, so it still refers to the
                // disconnected connection point.
                this.cookie.Disconnect();
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// If the cast fails the exception is swallowed and ocx stays null, so later calls throw
        /// InvalidActiveXStateException instead of failing here.
        /// </summary>
        protected override void AttachInterfaces()
        {
            try
            {
                // CreateSink passes ocx to the cookie constructor, so the event connection can
                // only be made once this assignment has succeeded.
                this.ocx = (isDigitalLibrary.IiSwitchSliderX) base.GetOcx();
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Called by the multicaster on the thread the control raises the event on; the field is
        /// read twice, so a handler removed between the check and the call may still be invoked.
        /// </summary>
        internal void RaiseOnOnKeyPress(object sender, IiSwitchSliderXEvents_OnKeyPressEvent e)
        {
            if (this.keyPressHandler != null)
            {
                this.keyPressHandler(sender, e);
            }
        }

        internal void RaiseOnOnPositionChange(object sender, EventArgs e)
        {
            if (this.positionChangeHandler != null)
            {
                // Handlers run in the order they were added. If one throws, the rest of the list
                // is skipped and the exception goes back to whoever called this method.
                this.positionChangeHandler(sender, e);
            }
        }

        internal void RaiseOnOnClick(object sender, EventArgs e)
        {
            if (this.clickHandler != null)
            {
                // sender and e are passed through exactly as the multicaster supplied them;
                // nothing is added or replaced.
                this.clickHandler(sender, e);
            }
        }

        internal void RaiseOnOnDblClick(object sender, EventArgs e)
        {
            if (this.dblClickHandler != null)
            {
                // Does nothing when no handler is subscribed, so an unobserved double-click costs
                // only the null test.
                this.dblClickHandler(sender, e);
            }
        }

        internal void RaiseOnOnMouseDown(object sender, IiSwitchSliderXEvents_OnMouseDownEvent e)
        {
            if (this.mouseDownHandler != null)
            {
                // The handler list is invoked on the calling thread, so any switch to the UI
                // thread is up to the handlers.
                this.mouseDownHandler(sender, e);
            }
        }

        internal void RaiseOnOnMouseMove(object sender, IiSwitchSliderXEvents_OnMouseMoveEvent e)
        {
            if (this.mouseMoveHandler != null)
            {
                // Runs each time the multicaster calls it. Nothing here throttles or merges calls,
                // so a slow handler slows every call.
                this.mouseMoveHandler(sender, e);
            }
        }

        internal void RaiseOnOnMouseUp(object sender, IiSwitchSliderXEvents_OnMouseUpEvent e)
        {
            if (this.mouseUpHandler != null)
            {
                // Same pattern as mouse down and move: a null test, then a single multicast call.
                this.mouseUpHandler(sender, e);
            }
        }

        internal void RaiseOnOnKeyDown(object sender, IiSwitchSliderXEvents_OnKeyDownEvent e)
        {
            if (this.keyDownHandler != null)
            {
                // e is handed to each handler in subscription order.
                this.keyDownHandler(sender, e);
            }
        }

        internal void RaiseOnOnKeyUp(object sender, IiSwitchSliderXEvents_OnKeyUpEvent e)
        {
            if (this.keyUpHandler != null)
            {
                // An exception from a handler is not caught here and reaches the multicaster's
                // caller.
                this.keyUpHandler(sender, e);
            }
        }

        internal void RaiseOnOnPositionChangeUser(object sender, EventArgs e)
        {
            if (this.positionChangeUserHandler != null)
            {
                // Raises only the OnPositionChangeUser list; OnPositionChange subscribers are not
                // called from here.
                this.positionChangeUserHandler(sender, e);
            }
        }

        internal void RaiseOnOnNewOPCData(object sender, IiSwitchSliderXEvents_OnNewOPCDataEvent e)
        {
            if (this.newOPCDataHandler != null)
            {
                // Raises only the OnNewOPCData list, independently of RaiseOnOnBeforeNewOPCData.
                this.newOPCDataHandler(sender, e);
            }
        }

        internal void RaiseOnOnBeforeNewOPCData(object sender, IiSwitchSliderXEvents_OnBeforeNewOPCDataEvent e)
        {
            if (this.beforeNewOPCDataHandler != null)
            {
                // Does nothing when no one subscribed to OnBeforeNewOPCData; e is passed on
                // unchanged.
                this.beforeNewOPCDataHandler(sender, e);
            }
        }

        internal void RaiseOnOnPositionChangeFinished(object sender, EventArgs e)
        {
            if (this.positionChangeFinishedHandler != null)
            {
                // Raises only the OnPositionChangeFinished list, with the same null test as every
                // Raise method here.
                this.positionChangeFinishedHandler(sender, e);
            }
        }
    }
}
