using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;

namespace Vivacity_Whisper.Tests
{
    /// <summary>
    /// Answers the modal dialogs that an action opens, as a user would. A Windows Forms timer ticks
    /// inside each dialog's own message loop: it notes a message box's text and presses its button,
    /// or types the given path into a file dialog and presses Open. When no dialog is open, a
    /// window that the action opened is noted by its title and closed, which ends Application.Run.
    /// </summary>
    static class Dialogs
    {
        public static List<string> Answer(Action action, string path = null)
        {
            var shown = new List<string>();
            var before = Application.OpenForms.Cast<Form>().ToList();
            using (var timer = new Timer { Interval = 100 })
            {
                timer.Tick += delegate
                {
                    var opened = Application.OpenForms.Cast<Form>().Where(f => f.Visible && !before.Contains(f)).ToList();
                    Form dialog = opened.FirstOrDefault(f => f.Modal);
                    if (dialog == null)
                    {
                        opened.ForEach(f => shown.Add(f.Text));
                        opened.ForEach(f => f.Close());
                        return;
                    }
                    FieldInfo text = dialog.GetType().GetField("msgbox_text", BindingFlags.Instance | BindingFlags.NonPublic);
                    if (text == null)
                    {
                        dialog.Controls.OfType<ComboBox>().First(c => c.DropDownStyle == ComboBoxStyle.DropDown).Text = path;
                        ((Button)dialog.AcceptButton).PerformClick();
                    }
                    else
                    {
                        shown.Add((string)text.GetValue(dialog));
                        dialog.Controls.OfType<Button>().First().PerformClick();
                    }
                };
                timer.Start();
                action();
            }
            return shown;
        }
    }
}
