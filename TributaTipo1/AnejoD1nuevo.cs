using System;
using System.Windows.Forms;
using automlib;

namespace TributaTipo1
{
    /// <summary>
    /// Schedule D1 ("ANEJO D1"): the detail of a property sale (sale price less adjusted basis)
    /// for the contributor and, with status "1", the spouse. FormLargaNueva (linkLabel23) shows
    /// it as a dialog, once at a time (its Name is "AnejoD1nuevo"), and reads nothing back. The
    /// lines are kept in the client's record Clientid + "Anejo_D1", one per slot, textBox1 to
    /// textBox8; they are saved when the dialog closes.
    /// </summary>
    public partial class AnejoD1nuevo : Form
    {
        Cautom c = new Cautom();
        private const string Registro = "Anejo_D1";

        public bool UsarCO;
        public string Ano = "";
        public string EstadoPersonalfinalAno = "";
        public string Clientid = "";
        public string Servidor = "";

        private TextBox[] lineas;

        public AnejoD1nuevo()
        {
            InitializeComponent();
            lineas = new TextBox[] { textBox1, textBox2, textBox3, textBox4, textBox5, textBox6, textBox7, textBox8 };
        }

        private void AnejoD1nuevo_Load(object sender, EventArgs e)
        {
            carga();
        }

        /// <summary>
        /// Loads the saved lines and recomputes the gain of each column.
        /// </summary>
        public void carga()
        {
            try
            {
                string[] registro = c.BinRecordLectorI(Clientid + Registro, Servidor);
                if (registro != null) Anejoscomun.pon(lineas, registro);
                // Only status "1" carries spouse amounts.
                bool conyuge = EstadoPersonalfinalAno == "1";
                textBox4.Enabled = conyuge;
                textBox5.Enabled = conyuge;
                textBox8.Enabled = conyuge;
                suma();
            }
            catch (Exception ex)
            {
                c.trampa(1, ex.Message);
            }
        }

        private void suma()
        {
            try
            {
                long ganancia = c.tranformacadealong(textBox1.Text) - c.tranformacadealong(textBox2.Text);
                long gananciaConyuge = 0;
                if (EstadoPersonalfinalAno == "1")
                {
                    gananciaConyuge = c.tranformacadealong(textBox4.Text) - c.tranformacadealong(textBox5.Text);
                }
                textBox3.Text = c.FormatNumeroComayCent(ganancia.ToString(), 8);
                textBox6.Text = c.FormatNumeroComayCent(gananciaConyuge.ToString(), 8);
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
            suma();
        }

        private void button1_Click(object sender, EventArgs e)
        {
            Close();
        }

        private void AnejoD1nuevo_FormClosing(object sender, FormClosingEventArgs e)
        {
            suma();
            guarda();
        }
    }
}
