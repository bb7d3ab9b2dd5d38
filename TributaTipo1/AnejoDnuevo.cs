using System;
using System.Windows.Forms;
using automlib;

namespace TributaTipo1
{
    /// <summary>
    /// Schedule D ("ANEJO D"): gains and losses on sales. Part I nets the capital gains and
    /// losses; its result (textBox63) is the return's textBox5, where a net loss counts only up
    /// to $1,000. Part II is the sale of business assets, open only when schedule K, L, M, N or
    /// J reported one (VentaActivos); its gain (salidaaD) is the return's textBox9.
    /// FormLargaNueva (anejoDllamar) shows it as a dialog and reads both after it closes. The lines
    /// are kept in the client's record Clientid + "Anejo_D", one per slot in screen order
    /// (textBox1 to textBox7, then textBox63).
    /// </summary>
    public partial class AnejoDnuevo : Form
    {
        Cautom c = new Cautom();
        private const string Registro = "Anejo_D";
        /// <summary>The most net capital loss that reaches the return.</summary>
        private const long LimitePerdida = 1000;

        public string Ano = "";
        public bool UsarCO;
        public string Clientid = "";
        public string Servidor = "";
        public string estadopersonalfinalano = "";
        public int EfileConfirmado;
        public bool nesesitaAnejoF1;
        public string[] Heading = new string[0];
        public bool residentefinalano;
        public bool VentaActivos;

        /// <summary>Part II's gain or loss for the return's textBox9; "" when Part II does not apply.</summary>
        public string salidaaD = "";

        private TextBox[] lineas;

        public AnejoDnuevo()
        {
            InitializeComponent();
            lineas = new TextBox[] { textBox1, textBox2, textBox3, textBox4, textBox5, textBox6, textBox7, textBox63 };
        }

        private void AnejoDnuevo_Load(object sender, EventArgs e)
        {
            carga();
        }

        /// <summary>
        /// Loads the saved lines, shows the filer's name and recomputes both parts.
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
                textBox5.Enabled = VentaActivos;
                textBox6.Enabled = VentaActivos;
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
                long neta = c.tranformacadealong(textBox1.Text) + c.tranformacadealong(textBox2.Text) - c.tranformacadealong(textBox3.Text);
                textBox4.Text = c.FormatNumeroComayCent(neta.ToString(), 8);
                // A gain goes to the return whole; a net loss only up to the limit.
                if (neta < -LimitePerdida)
                {
                    neta = -LimitePerdida;
                }
                textBox63.Text = c.FormatNumeroComayCent(neta.ToString(), 8);
                long venta = c.tranformacadealong(textBox5.Text) - c.tranformacadealong(textBox6.Text);
                textBox7.Text = c.FormatNumeroComayCent(venta.ToString(), 8);
                // Part II counts only when one of the business schedules sold assets.
                salidaaD = VentaActivos ? textBox7.Text : "";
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

        private void AnejoDnuevo_FormClosing(object sender, FormClosingEventArgs e)
        {
            // A line typed just before closing has not been left yet, so the totals are
            // brought up to date before the caller reads them.
            suma();
            guarda();
        }
    }
}
