// Stand-in for System.Windows.Forms.AxHost, the ActiveX host, off Windows: Mono's AxHost cannot
// create a handle and its COM members throw. Declared in the wrapper's own namespace, it is found
// before the System.Windows.Forms one, so the wrappers compile and run unchanged. Instead of
// creating a COM object it makes the stand-in control whose class carries the CLSID (GuidAttribute)
// and connects event sinks through the control's IConnectionPointContainer.
#if AXISDIGITALLIBRARY
namespace AxisDigitalLibrary
#else
namespace AxiProfessionalLibrary
#endif
{
    using System;
    using System.ComponentModel;
    using System.Drawing;
    using System.Linq;
    using System.Runtime.InteropServices.ComTypes;
    using System.Windows.Forms;

    public abstract class AxHost : Control, ISupportInitialize
    {
        private readonly Guid clsid;
        private Control ocx;

        protected AxHost(string clsid)
        {
            this.clsid = new Guid(clsid);
        }

        public delegate void AboutBoxDelegate();

        private AboutBoxDelegate aboutBoxDelegate;

        /// <summary>Designers assign the saved control state; the stand-in keeps it as it is.</summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public System.Windows.Forms.AxHost.State OcxState { get; set; }

        public new virtual bool Enabled
        {
            get { return base.Enabled; }
            set { base.Enabled = value; }
        }

        protected void SetAboutBoxDelegate(AboutBoxDelegate d)
        {
            aboutBoxDelegate = d;
        }

        public void BeginInit()
        {
        }

        public void EndInit()
        {
        }

        protected object GetOcx()
        {
            return ocx;
        }

        protected bool PropsValid()
        {
            return ocx != null;
        }

        protected virtual void AttachInterfaces()
        {
        }

        protected virtual void CreateSink()
        {
        }

        protected virtual void DetachSink()
        {
        }

        protected override void OnHandleCreated(EventArgs e)
        {
            base.OnHandleCreated(e);
            if (ocx != null)
            {
                return;
            }
            Type type = AppDomain.CurrentDomain.GetAssemblies()
                .SelectMany(a => a.GetTypes())
                .FirstOrDefault(t => typeof(Control).IsAssignableFrom(t) && t.IsDefined(typeof(System.Runtime.InteropServices.GuidAttribute), false) && t.GUID == clsid);
            if (type == null)
            {
                throw new InvalidOperationException("No control is registered for CLSID {" + clsid + "}.");
            }
            ocx = (Control) Activator.CreateInstance(type);
            ocx.Dock = DockStyle.Fill;
            Controls.Add(ocx);
            AttachInterfaces();
            CreateSink();
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && ocx != null)
            {
                DetachSink();
                ocx.Dispose();
                ocx = null;
            }
            base.Dispose(disposing);
        }

        protected static Color GetColorFromOleColor(uint color)
        {
            return ColorTranslator.FromOle((int) color);
        }

        protected static uint GetOleColorFromColor(Color color)
        {
            return (uint) ColorTranslator.ToOle(color);
        }

        protected static object GetIFontFromFont(Font font)
        {
            return font == null ? null : new OleFont(font);
        }

        protected static Font GetFontFromIFont(object font)
        {
            stdole.IFontDisp f = (stdole.IFontDisp) font;
            if (f == null)
            {
                return null;
            }
            FontStyle style = (f.Bold ? FontStyle.Bold : 0) | (f.Italic ? FontStyle.Italic : 0)
                | (f.Underline ? FontStyle.Underline : 0) | (f.Strikethrough ? FontStyle.Strikeout : 0);
            return new Font(f.Name, (float) f.Size, style, GraphicsUnit.Point, (byte) f.Charset);
        }

        protected static object GetIPictureFromPicture(Image image)
        {
            return image == null ? null : new OlePicture(image);
        }

        protected static Image GetPictureFromIPicture(object picture)
        {
            return picture == null ? null : ((OlePicture) picture).Image;
        }

        public enum ActiveXInvokeKind
        {
            MethodInvoke,
            PropertyGet,
            PropertySet
        }

        public class InvalidActiveXStateException : Exception
        {
            public InvalidActiveXStateException(string name, ActiveXInvokeKind kind)
                : base("The " + kind + " of " + name + " needs the ActiveX control, which does not exist yet.")
            {
            }
        }

        [AttributeUsage(AttributeTargets.Class)]
        public sealed class ClsidAttribute : Attribute
        {
            public ClsidAttribute(string clsid)
            {
                Value = clsid;
            }

            public string Value { get; }
        }

        /// <summary>Connects a sink to the event interface of a control that is a connection point container.</summary>
        public class ConnectionPointCookie
        {
            private IConnectionPoint connectionPoint;
            private int cookie;

            public ConnectionPointCookie(object source, object sink, Type eventInterface)
            {
                Guid iid = eventInterface.GUID;
                ((IConnectionPointContainer) source).FindConnectionPoint(ref iid, out connectionPoint);
                connectionPoint.Advise(sink, out cookie);
            }

            public void Disconnect()
            {
                if (connectionPoint != null)
                {
                    connectionPoint.Unadvise(cookie);
                    connectionPoint = null;
                }
            }
        }

        /// <summary>The font as an OLE font object (IFontDisp).</summary>
        private sealed class OleFont : stdole.IFontDisp
        {
            public OleFont(Font font)
            {
                Name = font.Name;
                Size = (decimal) font.SizeInPoints;
                Bold = font.Bold;
                Italic = font.Italic;
                Underline = font.Underline;
                Strikethrough = font.Strikeout;
                Weight = (short) (font.Bold ? 700 : 400);
                Charset = font.GdiCharSet;
            }

            public string Name { get; set; }
            public decimal Size { get; set; }
            public bool Bold { get; set; }
            public bool Italic { get; set; }
            public bool Underline { get; set; }
            public bool Strikethrough { get; set; }
            public short Weight { get; set; }
            public short Charset { get; set; }
        }

        /// <summary>The image as an OLE picture object (IPictureDisp); only the image itself crosses.</summary>
        private sealed class OlePicture : stdole.IPictureDisp
        {
            public OlePicture(Image image)
            {
                Image = image;
            }

            public Image Image { get; }
            public int Handle => throw new NotSupportedException();
            public int hPal
            {
                get { throw new NotSupportedException(); }
                set { throw new NotSupportedException(); }
            }
            public short Type => 1;
            public int Width => Image.Width;
            public int Height => Image.Height;

            public void Render(int hdc, int x, int y, int cx, int cy, int xSrc, int ySrc, int cxSrc, int cySrc, IntPtr prcWBounds)
            {
                throw new NotSupportedException();
            }
        }
    }
}
