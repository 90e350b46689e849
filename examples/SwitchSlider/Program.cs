// Example: an AxiSwitchSliderX on a form with three labelled positions; each position change
// (a click on another position, or an arrow key) is printed with the new Position.
using System;
using System.Drawing;
using System.Windows.Forms;
using AxisDigitalLibrary;

internal static class Program
{
    [STAThread]
    private static void Main()
    {
        Form form = new Form { Text = "AxiSwitchSliderX", ClientSize = new Size(240, 160) };
        AxiSwitchSliderX slider = new AxiSwitchSliderX { Dock = DockStyle.Fill };
        form.Controls.Add(slider);
        form.Load += (s, e) => slider.PositionLabels = "Off,Low,High";
        slider.OnPositionChange += (s, e) => Console.WriteLine("Position: " + slider.Position);
        Application.Run(form);
    }
}
