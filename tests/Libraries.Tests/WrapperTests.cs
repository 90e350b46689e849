/*
 * Checks that the ActiveX-style wrappers pass property values through to the control they host and
 * raise their events with the values that control reports. Each test hosts a wrapper on a shown
 * form, then calls the inner control's non-public input handlers by reflection to stand in for
 * user input. The assembly attribute below runs the tests one at a time.
 */
using System.Drawing;
using System.Reflection;
using System.Windows.Forms;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

public class WrapperTests
{
    /// <summary>
    /// Sizes the wrapper, adds it to a form, shows the form and pumps messages; before this,
    /// reading Position throws, as the first test checks.
    /// </summary>
    private static T Hosted<T>(Form form, T wrapper) where T : Control
    {
        wrapper.Size = new Size(200, 80);
        form.Controls.Add(wrapper);
        form.Show();
        Application.DoEvents();
        return wrapper;
    }

    /// <summary>
    /// Finds a non-public instance method by name and invokes it with one argument; a wrong name
    /// makes GetMethod return null, so Invoke throws NullReferenceException.
    /// </summary>
    private static void Call(Control control, string method, object args)
    {
        control.GetType().GetMethod(method, BindingFlags.Instance | BindingFlags.NonPublic).Invoke(control, new[] { args });
    }

    [Fact]
    public void SwitchSliderPropertiesReachTheControlAndUserMovesReachSubscribedHandlers()
    {
        using (Form form = new Form())
        {
            AxisDigitalLibrary.AxiSwitchSliderX slider = new AxisDigitalLibrary.AxiSwitchSliderX();
            Assert.Throws<AxisDigitalLibrary.AxHost.InvalidActiveXStateException>(() => slider.Position);
            Hosted(form, slider);
            slider.PositionLabels = "Off,Low,High";
            slider.TrackColor = Color.FromArgb(10, 20, 30);
            slider.PositionLabelActiveFont = new Font("DejaVu Sans", 12, FontStyle.Bold);
            // Three comma-separated labels are expected to give a count of 3.
            Assert.Equal(3, slider.PositionLabelCount);
            Assert.Equal(Color.FromArgb(10, 20, 30).ToArgb(), slider.TrackColor.ToArgb());
            Assert.True(slider.PositionLabelActiveFont.Bold);
            int kept = 0, removed = 0;
            System.EventHandler removedHandler = (s, e) => removed++;
            slider.OnPositionChangeUser += (s, e) => kept = slider.Position;
            slider.OnPositionChangeUser += removedHandler;
            // Only the first handler should stay subscribed, so removed must remain 0.
            slider.OnPositionChangeUser -= removedHandler;
            // An Up key press on the inner control is expected to move the position to 1, which
            // the kept handler reads back.
            Call(slider.Controls[0], "OnKeyDown", new KeyEventArgs(Keys.Up));
            Assert.Equal(1, kept);
            Assert.Equal(0, removed);
        }
    }

    [Fact]
    public void CanvasHandlersChangeTheKeyAndTheOPCDataAndSeeTheMouseValues()
    {
        using (Form form = new Form())
        {
            AxiProfessionalLibrary.AxiObjectCanvasX canvas = Hosted(form, new AxiProfessionalLibrary.AxiObjectCanvasX());
            // These handlers write into their event arguments; the asserts check that the inner
            // control sees the changed key and data.
            canvas.OnKeyPress += (s, e) => e.key = (short) 'B';
            canvas.OnBeforeNewOPCData += (s, e) => e.data = 42;
            AxiProfessionalLibrary.IiObjectCanvasXEvents_OnMouseDownEvent down = null;
            canvas.OnMouseDown += (s, e) => down = e;
            iProfessionalLibrary.iObjectCanvasX control = (iProfessionalLibrary.iObjectCanvasX) canvas.Controls[0];
            Call(control, "OnKeyPress", new KeyPressEventArgs('a'));
            Assert.Equal((short) 'B', control.LastKey);
            Assert.Equal(42, control.ReceiveOPCData(3, 7));
            Call(control, "OnMouseDown", new MouseEventArgs(MouseButtons.Left, 1, 12, 34, 0));
            // A left button is expected to arrive as 1, and 12 and 34 as x and y.
            Assert.Equal(1, down.button);
            Assert.Equal(12, down.x);
            Assert.Equal(34, down.y);
        }
    }
}
