using System.ComponentModel;
using System.Drawing.Printing;
using System.Windows.Forms;

namespace Microsoft.VisualBasic.PowerPacks.Printing
{
    /// <summary>
    /// Stand-in for Visual Basic Power Packs' PrintForm, which cannot be had here: only the
    /// members efile25's designer sets. Nothing prints with it.
    /// </summary>
    public class PrintForm : Component
    {
        public PrintForm(IContainer container)
        {
            if (container != null) container.Add(this);
        }

        public string DocumentName { get; set; }
        public Form Form { get; set; }
        public PrintAction PrintAction { get; set; }
        public PrinterSettings PrinterSettings { get; set; }
        public string PrintFileName { get; set; }
    }
}
