using System;
using System.Windows.Forms;
using automlib;

namespace TributaTipo1
{
    /// <summary>
    /// Schedule U ("ANEJO U"): gross income less expenses, for the contributor and, with status
    /// "1", for the spouse. FormLargaNueva (anejoUautomatico) opens it as a dialog, or loads and
    /// totals it without showing it (carga, sumaparaexpo). Its lines are kept in the client's
    /// record Clientid + "Anejo_U", one line per slot in screen order (textBox1 to textBox7); the
    /// dialog saves them when it closes, unless the return is already e-filed.
    /// </summary>
    public partial class anejoU : Form
    {
        Cautom c = new Cautom();
        private const string Registro = "Anejo_U";

        public int EfileConfirmado;
        public string[] Heading = new string[0];
        public string Clientid = "";
        public string Estadopersonalfinalano = "";
        public string Ano = "";
        public string Servidor = "";
        public bool UsarCO;

        private TextBox[] lineas;

        public anejoU()
        {
            InitializeComponent();
            lineas = new TextBox[] { textBox1, textBox2, textBox3, textBox4, textBox5, textBox6, textBox7 };
        }

        private void anejoU_Load(object sender, EventArgs e)
        {
            carga();
        }

        /// <summary>
        /// Loads the saved lines, shows the filer's name and recomputes the totals.
        /// </summary>
        public void carga()
        {
            try
            {
                string[] registro = c.BinRecordLectorI(Clientid + Registro, Servidor);
                if (registro != null) Anejoscomun.pon(lineas, registro);
                label2.Text = Anejoscomun.nombre(Heading);
                if (EfileConfirmado != 0)
                {
                    label3.Text = "PLANILLA RADICADA: LOS CAMBIOS NO SE GUARDAN";
                }
                // Only status "1" carries spouse amounts; with another status the spouse column
                // is closed and adds nothing.
                textBox4.Enabled = Estadopersonalfinalano == "1";
                textBox5.Enabled = Estadopersonalfinalano == "1";
                sumaparaexpo();
            }
            catch (Exception ex)
            {
                c.trampa(1, ex.Message);
            }
        }

        /// <summary>
        /// Net income of each column (line 1 less line 2) and their total.
        /// </summary>
        public void sumaparaexpo()
        {
            try
            {
                long neto = c.tranformacadealong(textBox1.Text) - c.tranformacadealong(textBox2.Text);
                long netoConyuge = 0;
                if (Estadopersonalfinalano == "1")
                {
                    netoConyuge = c.tranformacadealong(textBox4.Text) - c.tranformacadealong(textBox5.Text);
                }
                textBox3.Text = c.FormatNumeroComayCent(neto.ToString(), 8);
                textBox6.Text = c.FormatNumeroComayCent(netoConyuge.ToString(), 8);
                textBox7.Text = c.FormatNumeroComayCent((neto + netoConyuge).ToString(), 8);
            }
            catch (Exception ex)
            {
                c.trampa(1, ex.Message);
            }
        }

        /// <summary>
        /// Saves the lines. As on the return, nothing is written once it is e-filed
        /// (EfileConfirmado other than 0).
        /// </summary>
        public void guarda()
        {
            if (EfileConfirmado != 0) return;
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
            sumaparaexpo();
        }

        private void button1_Click(object sender, EventArgs e)
        {
            Close();
        }

        private void anejoU_FormClosing(object sender, FormClosingEventArgs e)
        {
            // A line typed just before closing has not been left yet, so the totals are
            // brought up to date before the caller reads them.
            sumaparaexpo();
            guarda();
        }
    }
}
