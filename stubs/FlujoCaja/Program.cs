// Stands in for the help program FlujoCaja, which is not available here: a window in its place.
using System;
using System.Windows.Forms;

static class Program
{
    [STAThread]
    static void Main()
    {
        var form = new Form { Text = "FlujoCaja", Width = 400, Height = 200 };
        form.Controls.Add(new Label { Text = "Справка", Dock = DockStyle.Fill, TextAlign = System.Drawing.ContentAlignment.MiddleCenter });
        Application.Run(form);
    }
}
