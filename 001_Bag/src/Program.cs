/*
 * Runs the editing form as the application's window on an STA thread.
 */
using System;
using System.Windows.Forms;

namespace Bag
{
    static class Program
    {
        [STAThread]
        static void Main()
        {
            Application.Run(new frm_edit());
        }
    }
}
