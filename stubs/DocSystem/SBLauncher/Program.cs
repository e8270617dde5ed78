// Stands in for the document system's client launcher, which is not available here: a window
// listing the arguments it was started with.
using System;
using System.Windows.Forms;

static class Program
{
    [STAThread]
    static void Main(string[] args)
    {
        var list = new ListBox { Dock = DockStyle.Fill };
        list.Items.AddRange(args);
        var form = new Form { Text = "SBLauncher", Width = 480, Height = 240 };
        form.Controls.Add(list);
        Application.Run(form);
    }
}
