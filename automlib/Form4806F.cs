/*
 * Edits the client's slips through a Comprobantes helper that owns the five entry controls, their
 * labels, the position label and four navigation buttons. Loading sets the married flag, reads the
 * record Clientid + "F4806F" from Servidor and shows totals. Closing gathers the shown slip back,
 * re-sums and saves under the same key. Each step catches its own exception and passes its message
 * to c.trampa.
 */
using System;
using System.Windows.Forms;

namespace automlib
{
    /// <summary>
    /// Informative return 480.6F: the client's slips, one per document (payer, employer number,
    /// whose slip, income, tax withheld), kept in the client's record under Clientid + "F4806F".
    /// Opened as a dialog; saved when it closes.
    /// </summary>
    public partial class Form4806F : Form
    {
        /// <summary>
        /// Suffix joined to Clientid to form the record key that carga and guarda share; client
        /// "123" gives "123F4806F".
        /// </summary>
        private const string Registro = "F4806F";
        private Cautom c = new Cautom();
        private Comprobantes comprobantes;

        public string Servidor { get; set; } = "";
        public string Clientid { get; set; } = "";
        public string Ano { get; set; } = "";
        public string[] Heading { get; set; }
        public string estadopersonalfinalano { get; set; } = "";

        public Form4806F()
        {
            InitializeComponent();
            // The arrays pair by position; the null label sits beside checkBox1, which shows its
            // own text.
            comprobantes = new Comprobantes(new Control[] { textBox1, textBox2, checkBox1, textBox3, textBox4 },
                new Label[] { label3, label4, null, label5, label6 }, label7, button1, button2, button3, button4);
            // The helper calls suma whenever it reports a change, keeping label8 current.
            comprobantes.alCambiar = suma;
        }

        /// <summary>Loads the saved slips.</summary>
        private void carga()
        {
            try
            {
                // Only the value "1" sets Casados; empty or any other value clears it.
                comprobantes.Casados = estadopersonalfinalano == "1";
                comprobantes.carga(Clientid + Registro, Servidor);
                label2.Text = comprobantes.nombres(Heading);
            }
            catch (Exception ex)
            {
                c.trampa(1, ex.Message);
            }
        }

        /// <summary>Shows the totals of the slips.</summary>
        private void suma()
        {
            try
            {
                label8.Text = comprobantes.totales();
            }
            catch (Exception ex)
            {
                c.trampa(1, ex.Message);
            }
        }

        private void guarda()
        {
            try
            {
                comprobantes.guarda(Clientid + Registro, Servidor);
            }
            catch (Exception ex)
            {
                c.trampa(1, ex.Message);
            }
        }

        private void Form4806F_Load(object sender, EventArgs e)
        {
            Text = "DECLARACION INFORMATIVA 480.6F " + Ano;
            carga();
            suma();
        }

        private void Form4806F_FormClosing(object sender, FormClosingEventArgs e)
        {
            // recoge runs first so the slip still on screen is in the list before it is summed and
            // saved.
            comprobantes.recoge();
            suma();
            guarda();
        }

        private void button5_Click(object sender, EventArgs e)
        {
            Close();
        }
    }
}
