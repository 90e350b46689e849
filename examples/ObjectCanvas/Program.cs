// Example: an AxiObjectCanvasX on a form whose OnKeyPress handler turns each key into upper case;
// the canvas shows the key it got back.
using System;
using System.Drawing;
using System.Windows.Forms;
using AxiProfessionalLibrary;

internal static class Program
{
    [STAThread]
    private static void Main()
    {
        Form form = new Form { Text = "AxiObjectCanvasX", ClientSize = new Size(240, 160) };
        AxiObjectCanvasX canvas = new AxiObjectCanvasX { Dock = DockStyle.Fill };
        form.Controls.Add(canvas);
        canvas.OnKeyPress += (s, e) => e.key = (short) char.ToUpperInvariant((char) e.key);
        Application.Run(form);
    }
}
