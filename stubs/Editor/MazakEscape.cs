// Stand-in for the external program editor (a host program, not part of this project) that
// frmMain's "export" commands start beside the executable as MazakEscape.exe with one quoted
// file path. It opens that file in a text box; Save (Ctrl+S) writes it back and exits with 1,
// Close (Esc) exits with 0 without writing.
using System;
using System.IO;
using System.Windows.Forms;

static class MazakEscape
{
    [STAThread]
    static int Main(string[] args)
    {
        string file = args.Length > 0 ? args[0] : "";
        int code = 0;
        Form form = new Form { Text = "MazakEscape - " + file, Width = 640, Height = 480, KeyPreview = true };
        TextBox text = new TextBox { Multiline = true, Dock = DockStyle.Fill, ScrollBars = ScrollBars.Both, AcceptsReturn = true, AcceptsTab = true };
        if (File.Exists(file)) text.Text = File.ReadAllText(file);
        Button save = new Button { Text = "Save", Dock = DockStyle.Bottom };
        Button close = new Button { Text = "Close", Dock = DockStyle.Bottom };
        save.Click += delegate { File.WriteAllText(file, text.Text); code = 1; form.Close(); };
        close.Click += delegate { form.Close(); };
        form.KeyDown += delegate(object s, KeyEventArgs e)
        {
            if (e.Control && e.KeyCode == Keys.S) save.PerformClick();
            else if (e.KeyCode == Keys.Escape) close.PerformClick();
        };
        form.Controls.Add(text);
        form.Controls.Add(save);
        form.Controls.Add(close);
        form.Shown += delegate { text.Focus(); text.Select(text.TextLength, 0); };
        Application.Run(form);
        return code;
    }
}
