/*
 * Loads eight description-and-amount lines from the record keyed by Clientid plus Registro on
 * Servidor when the form opens, and writes them back to that key when it closes. The total of the
 * amounts is kept in textBox19 and copied to textBox10 as amounts are edited. Clientid, Servidor
 * and Heading must be set before the form is shown, since Load reads them.
 */
using System;
using System.Windows.Forms;

namespace automlib
{
    /// <summary>
    /// Detail worksheet 7: up to eight described amounts and their total, kept under Clientid +
    /// "Detalle7". The return only opens it; nothing is read back.
    /// </summary>
    public partial class Detalle7 : Form
    {
        private const string Registro = "Detalle7";
        private readonly Cautom c = new Cautom();

        public string Ano = "";
        public string Clientid = "";
        public string Servidor = "";
        public string[] Heading;

        public Detalle7()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Both arrays are rebuilt on each access and share one order, so position i in each
        /// belongs to the same line.
        /// </summary>
        private TextBox[] Descripciones { get { return new[] { textBox1, textBox2, textBox3, textBox4, textBox5, textBox6, textBox7, textBox8 }; } }
        private TextBox[] Cantidades { get { return new[] { textBox11, textBox12, textBox13, textBox14, textBox15, textBox16, textBox17, textBox18 }; } }

        private void suma()
        {
            try
            {
                // A failure here is passed to trampa and leaves both totals unchanged.
                textBox19.Text = c.FormatNumeroComayCent(Lineasforma.Suma(c, Cantidades).ToString(), 8);
                textBox10.Text = textBox19.Text;
            }
            catch (Exception ex) { c.trampa(1, ex.Message); }
        }

        private void Detalle7_Load(object sender, EventArgs e)
        {
            try
            {
                Lineasforma.Pon(c.BinRecordLectorI(Clientid + Registro, Servidor), Descripciones, Cantidades);
                label2.Text = Lineasforma.Nombre(Heading, false);
                suma();
            }
            catch (Exception ex) { c.trampa(1, ex.Message); }
        }

        private void Detalle7_FormClosing(object sender, FormClosingEventArgs e)
        {
            try
            {
                c.GuardadatabinI(Lineasforma.Toma(Descripciones, Cantidades), Clientid + Registro, Servidor);
            }
            catch (Exception ex) { c.trampa(1, ex.Message); }
        }

        private void cantidad_Validated(object sender, EventArgs e)
        {
            // Arregla runs on the edited box before summing, so the total uses its adjusted text.
            Lineasforma.Arregla(c, (TextBox)sender);
            suma();
        }

        private void button1_Click(object sender, EventArgs e)
        {
            Close();
        }
    }
}
