/*
 * Starts the Windows Forms message loop with wndMain as the main window.
 */
using System;
using System.Windows.Forms;

namespace hm6
{
    static class Program
    {
        [STAThread]
        static void Main()
        {
            Application.Run(new wndMain());
        }
    }
}
