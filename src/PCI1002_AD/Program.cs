/*
 * Starts the Windows Forms application on an STA thread and runs Form1's message loop until the
 * form closes.
 */
using System;
using System.Windows.Forms;

namespace PCI1002_AD
{
    static class Program
    {
        [STAThread]
        static void Main()
        {
            Application.EnableVisualStyles();
            Application.SetCompatibleTextRenderingDefault(false);
            Application.Run(new Form1());
        }
    }
}
