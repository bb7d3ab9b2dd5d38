using System;
using System.Windows.Forms;
using automlib;

namespace TributaTipo1
{
    /// <summary>
    /// Informative return 480.6CPT: the payer, the amount paid and the tax withheld, for the
    /// contributor and, with status "1", the spouse. FormLargaNueva (button3) shows it as a
    /// dialog and reads nothing back. The entries are kept in the client's record
    /// Clientid + "F4806CPT", one per slot, textBox1 to textBox6; they are saved when the dialog
    /// closes.
    /// </summary>
    public partial class Form4806CPT : Form
    {
        Cautom c = new Cautom();
        private const string Registro = "F4806CPT";

        public string[] Heading = new string[0];
        public string Clientid = "";
        public string Servidor = "";
        public string Ano = "";
        public string estadopersonalfinalano = "";

        private TextBox[] lineas;

        public Form4806CPT()
        {
            InitializeComponent();
            lineas = new TextBox[] { textBox1, textBox2, textBox3, textBox4, textBox5, textBox6 };
        }

        private void Form4806CPT_Load(object sender, EventArgs e)
        {
            carga();
        }

        /// <summary>
        /// Loads the saved entries and shows the filer's name.
        /// </summary>
        public void carga()
        {
            try
            {
                string[] registro = c.BinRecordLectorI(Clientid + Registro, Servidor);
                if (registro != null) Anejoscomun.pon(lineas, registro);
                label2.Text = Anejoscomun.nombre(Heading);
                // Only status "1" carries spouse amounts.
                bool conyuge = estadopersonalfinalano == "1";
                textBox4.Enabled = conyuge;
                textBox5.Enabled = conyuge;
                textBox6.Enabled = conyuge;
            }
            catch (Exception ex)
            {
                c.trampa(1, ex.Message);
            }
        }

        public void guarda()
        {
            try
            {
                string[] registro = Anejoscomun.toma(lineas);
                c.GuardadatabinI(registro, Clientid + Registro, Servidor);
            }
            catch (Exception ex)
            {
                c.trampa(1, ex.Message);
            }
        }

        private void linea_Leave(object sender, EventArgs e)
        {
            TextBox caja = (TextBox)sender;
            if (caja.Text.Trim() != "")
            {
                caja.Text = c.FormatNumeroComayCent(c.sumadecelda(caja.Text), 8);
            }
        }

        private void button1_Click(object sender, EventArgs e)
        {
            Close();
        }

        private void Form4806CPT_FormClosing(object sender, FormClosingEventArgs e)
        {
            guarda();
        }
    }
}
