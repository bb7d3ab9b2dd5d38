using System;
using System.Windows.Forms;
using automlib;

namespace TributaTipo1
{
    /// <summary>
    /// The client's worksheet ("HOJA DE TRABAJO"): income less expenses. FormLargaNueva
    /// (button5) shows it as a dialog and reads nothing back. The lines are kept in the client's
    /// record Clientid + "Ftrapseci", one per slot, textBox1 to textBox3.
    /// </summary>
    public partial class Formtrapseci : Form
    {
        Cautom c = new Cautom();
        private const string Registro = "Ftrapseci";

        public bool datasalidasyactivado;
        public int EfileConfirmado;
        public string Servidor = "";
        public string Clientid = "";
        public string Ano = "";
        public string[] Heading = new string[0];

        private TextBox[] lineas;

        public Formtrapseci()
        {
            InitializeComponent();
            lineas = new TextBox[] { textBox1, textBox2, textBox3 };
        }

        private void Formtrapseci_Load(object sender, EventArgs e)
        {
            carga();
        }

        /// <summary>
        /// Loads the saved lines, shows the filer's name and recomputes the net amount.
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
                long neto = c.tranformacadealong(textBox1.Text) - c.tranformacadealong(textBox2.Text);
                textBox3.Text = c.FormatNumeroComayCent(neto.ToString(), 8);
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

        private void Formtrapseci_FormClosing(object sender, FormClosingEventArgs e)
        {
            suma();
            guarda();
        }
    }
}
