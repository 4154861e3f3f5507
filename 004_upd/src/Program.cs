/*
 * Runs the Windows Forms message loop until the updwnd window closes.
 */
using System;
using System.Windows.Forms;

namespace upd
{
    static class Program
    {
        [STAThread]
        static void Main()
        {
            Application.Run(new updwnd());
        }
    }
}
