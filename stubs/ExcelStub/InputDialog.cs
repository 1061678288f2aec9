// Stand-in for Excel's InputBox window: a plain modal dialog with a prompt and a text box.
using System.Drawing;
using System.Windows.Forms;

namespace NetOffice.ExcelApi
{
    /// <summary>
    /// Shows a fixed-size modal window with the prompt and a text box prefilled with start; Enter
    /// acts as OK and Escape as Cancel.
    /// </summary>
    internal static class InputDialog
    {
        /// <summary>The text typed, or null on Cancel.</summary>
        internal static string Ask(string prompt, string title, string start)
        {
            using (var f = new Form { Text = title, Width = 420, Height = 170, FormBorderStyle = FormBorderStyle.FixedDialog, StartPosition = FormStartPosition.CenterScreen, MinimizeBox = false, MaximizeBox = false })
            {
                var label = new Label { Text = prompt, Location = new Point(10, 10), Size = new Size(390, 40) };
                var box = new TextBox { Text = start, Location = new Point(10, 55), Width = 385, Name = "InputText" };
                var ok = new Button { Text = "OK", DialogResult = DialogResult.OK, Location = new Point(230, 90) };
                var cancel = new Button { Text = "Cancel", DialogResult = DialogResult.Cancel, Location = new Point(315, 90) };
                f.Controls.AddRange(new Control[] { label, box, ok, cancel });
                f.AcceptButton = ok; f.CancelButton = cancel;
                return f.ShowDialog() == DialogResult.OK ? box.Text : null;
            }
        }
    }
}
