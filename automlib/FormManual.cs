/*
 * Shows fixed Spanish usage notes in a read-only, scrollable text box when the form loads, and
 * closes it from its button.
 */
using System;
using System.Windows.Forms;

namespace automlib
{
    /// <summary>
    /// A short manual for the return screen, shown as a dialog.
    /// </summary>
    public partial class FormManual : Form
    {
        public FormManual()
        {
            InitializeComponent();
        }

        private void FormManual_Load(object sender, EventArgs e)
        {
            // Each entry goes on its own line of the multiline box, and the empty entry leaves a
            // blank line under the title.
            textBox1.Text = string.Join(Environment.NewLine, new[]
            {
                "MANUAL DE LA PLANILLA",
                "",
                "1. Escoja primero el estado personal al final del año; sin él los anejos no se calculan.",
                "2. Entre las cantidades en las líneas de la planilla. Puede escribir una suma, por ejemplo 100+250, y la línea muestra el total.",
                "3. Los enlaces de cada línea abren su anejo o formulario. Al cerrar el anejo, su total pasa a la línea de la planilla.",
                "4. Las informativas (480.6A, 480.6B, 480.7C y otras) se entran una por documento; sus totales pasan a los anejos.",
                "5. Los dependientes se entran en su pantalla; la planilla toma de ella las cantidades por categoría y los que cuentan para el crédito por trabajo.",
                "6. La planilla y sus anejos se guardan al cerrar cada pantalla. Una planilla ya radicada electrónicamente no se puede modificar.",
                "7. Antes de radicar, revise los mensajes de la validación final y corrija las líneas indicadas."
            });
            // This puts the caret at the start with nothing selected, so the notes open at their
            // first line.
            textBox1.Select(0, 0);
        }

        private void button1_Click(object sender, EventArgs e)
        {
            Close();
        }
    }
}
