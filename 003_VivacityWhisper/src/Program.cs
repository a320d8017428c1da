/*
 * Runs the application with one frmWhisper window until it closes.
 */
using System;
using System.Windows.Forms;

namespace Vivacity_Whisper
{
    static class Program
    {
        [STAThread]
        static void Main()
        {
            Application.Run(new frmWhisper());
        }
    }
}
