/*
 * Adds one private static double field to the partial form class.
 */
namespace TributaTipo1
{
    using System.Windows.Forms;

    public partial class FormLargaNueva : Form
    {
        /// <summary>
        /// Static, so every form instance shares this single value.
        /// </summary>
        private static double toauto = 5484.809;
    }
}
