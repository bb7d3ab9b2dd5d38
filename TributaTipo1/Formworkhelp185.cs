using System;
using System.Windows.Forms;
using automlib;

namespace TributaTipo1
{
    /// <summary>
    /// Worksheet 185 ("HOJA DE TRABAJO 185"): eight amount lines and their total in textBox9.
    /// FormLargaNueva (linkLabel4) hides the short-form choice (radioButton2), shows it as a
    /// dialog and copies textBox9 into its textBox270. The lines are kept in the client's record
    /// Clientid + "Hoja185", one per slot, textBox1 to textBox9.
    /// </summary>
    public partial class Formworkhelp185 : Form
    {
        Cautom c = new Cautom();
        private const string Registro = "Hoja185";

        public string Ano = "";
        public int EfileConfirmado;
        public string Clientid = "";
        public string Servidor = "";

        private TextBox[] lineas;

        public Formworkhelp185()
        {
            InitializeComponent();
            lineas = new TextBox[] { textBox1, textBox2, textBox3, textBox4, textBox5, textBox6, textBox7, textBox8, textBox9 };
        }

        private void Formworkhelp185_Load(object sender, EventArgs e)
        {
            carga();
        }

        /// <summary>
        /// Loads the saved lines and recomputes the total.
        /// </summary>
        public void carga()
        {
            try
            {
                string[] registro = c.BinRecordLectorI(Clientid + Registro, Servidor);
                if (registro != null) Anejoscomun.pon(lineas, registro);
                if (EfileConfirmado != 0)
                {
                    label2.Text = "PLANILLA RADICADA: LOS CAMBIOS NO SE GUARDAN";
                }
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
                long total = 0;
                for (int i = 0; i < 8; i++)
                {
                    total += c.tranformacadealong(lineas[i].Text);
                }
                textBox9.Text = c.FormatNumeroComayCent(total.ToString(), 8);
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
            suma();
        }

        private void button1_Click(object sender, EventArgs e)
        {
            Close();
        }

        private void Formworkhelp185_FormClosing(object sender, FormClosingEventArgs e)
        {
            suma();
            guarda();
        }
    }
}
