using System;
using System.Windows.Forms;
using automlib;

namespace TributaTipo1
{
    /// <summary>
    /// Schedule CH ("ANEJO CH"): the dependents whose exemption a divorced or separated parent
    /// cedes, with that parent and the years. FormLargaNueva (linkLabel5) opens it as a modeless
    /// MDI child and reads nothing back, so it saves on its own when it closes. A social-security
    /// number is checked as on the return: one that is not valid, or that is the filer's or the
    /// spouse's own, is cleared. The entries are kept in the client's record
    /// Clientid + "Anejo_CH", one per slot, textBox1 to textBox9.
    /// </summary>
    public partial class anejoch : Form
    {
        Cautom c = new Cautom();
        private const string Registro = "Anejo_CH";

        public string Clientid = "";
        public string Servidor = "";
        public string Ano = "";
        public int EfileConfirmado;
        public string[] Heading = new string[0];
        public bool datasalidasyactivado;

        private TextBox[] lineas;

        public anejoch()
        {
            InitializeComponent();
            lineas = new TextBox[] { textBox1, textBox2, textBox3, textBox4, textBox5, textBox6, textBox7, textBox8, textBox9 };
        }

        private void anejoch_Load(object sender, EventArgs e)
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
                if (EfileConfirmado != 0)
                {
                    label3.Text = "PLANILLA RADICADA: LOS CAMBIOS NO SE GUARDAN";
                }
            }
            catch (Exception ex)
            {
                c.trampa(1, ex.Message);
            }
        }

        /// <summary>
        /// Saves the entries. As on the return, nothing is written once it is e-filed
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

        private void seguro_Leave(object sender, EventArgs e)
        {
            TextBox caja = (TextBox)sender;
            caja.Text = c.formatear_seguro_sexsual(caja.Text, 1);
            caja.Text = c.listaldedependientes(caja.Text, Heading, Clientid, Servidor, false);
        }

        private void button1_Click(object sender, EventArgs e)
        {
            Close();
        }

        private void anejoch_FormClosing(object sender, FormClosingEventArgs e)
        {
            guarda();
        }
    }
}
