using System;
using System.Windows.Forms;
using automlib;

namespace TributaTipo1
{
    /// <summary>
    /// Schedule Q1 ("ANEJO Q1"): two parts, each gross income less expenses. FormLargaNueva
    /// (Anejoq1automat) shows it as a dialog and then reads Part I's net income (salidaparlarga1)
    /// into textBox27 and Part II's (textBox65) into textBox28. The lines are kept in the
    /// client's record Clientid + "Anejo_Q1", one per slot: textBox1 to textBox5, then textBox65.
    /// </summary>
    public partial class anejoQ1 : Form
    {
        Cautom c = new Cautom();
        private const string Registro = "Anejo_Q1";

        public string Ano = "";
        public string Servidor = "";
        public bool UsarCO;
        public string Clientid = "";
        public int EfileConfirmado;

        /// <summary>Part I's net income (line 3), for the return's textBox27.</summary>
        public long salidaparlarga1;

        private TextBox[] lineas;

        public anejoQ1()
        {
            InitializeComponent();
            lineas = new TextBox[] { textBox1, textBox2, textBox3, textBox4, textBox5, textBox65 };
        }

        private void anejoQ1_Load(object sender, EventArgs e)
        {
            carga();
        }

        /// <summary>
        /// Loads the saved lines and recomputes both parts.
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
                salidaparlarga1 = c.tranformacadealong(textBox1.Text) - c.tranformacadealong(textBox2.Text);
                textBox3.Text = c.FormatNumeroComayCent(salidaparlarga1.ToString(), 8);
                long neto2 = c.tranformacadealong(textBox4.Text) - c.tranformacadealong(textBox5.Text);
                textBox65.Text = c.FormatNumeroComayCent(neto2.ToString(), 8);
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

        private void anejoQ1_FormClosing(object sender, FormClosingEventArgs e)
        {
            suma();
            guarda();
        }
    }
}
