using System;
using System.Windows.Forms;
using automlib;

namespace TributaTipo1
{
    /// <summary>
    /// Informative return 480.6C: the payer and two amounts (payments for services, other
    /// payments) for the contributor and, with status "1", the spouse. FormLargaNueva (button14)
    /// shows it as a dialog and then adds salida, salidaC, salida2 and salidaC2 into its
    /// textBox38. The entries are kept in the client's record Clientid + "F4806C", one per slot,
    /// textBox1 to textBox7; they are saved when the dialog closes.
    /// </summary>
    public partial class Form4806C : Form
    {
        Cautom c = new Cautom();
        private const string Registro = "F4806C";

        public string[] Heading = new string[0];
        public string Clientid = "";
        public string Servidor = "";
        public string estadopersonalfinalano = "";
        public string Ano = "";

        /// <summary>The contributor's payments for services (line 1).</summary>
        public double salida;
        /// <summary>The spouse's payments for services (line 1); 0 unless status "1".</summary>
        public double salidaC;
        /// <summary>The contributor's other payments (line 2).</summary>
        public double salida2;
        /// <summary>The spouse's other payments (line 2); 0 unless status "1".</summary>
        public double salidaC2;

        private TextBox[] lineas;

        public Form4806C()
        {
            InitializeComponent();
            lineas = new TextBox[] { textBox1, textBox2, textBox3, textBox4, textBox5, textBox6, textBox7 };
        }

        private void Form4806C_Load(object sender, EventArgs e)
        {
            carga();
        }

        /// <summary>
        /// Loads the saved entries, shows the filer's name and recomputes the amounts.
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
                salida = c.tranformacadeadouble(textBox2.Text);
                salida2 = c.tranformacadeadouble(textBox3.Text);
                salidaC = 0;
                salidaC2 = 0;
                if (estadopersonalfinalano == "1")
                {
                    salidaC = c.tranformacadeadouble(textBox5.Text);
                    salidaC2 = c.tranformacadeadouble(textBox6.Text);
                }
                // The total is shown as the return adds it: each amount without its cents.
                long total = (long)salida + (long)salidaC + (long)salida2 + (long)salidaC2;
                textBox7.Text = c.FormatNumeroComayCent(total.ToString(), 8);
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

        private void Form4806C_FormClosing(object sender, FormClosingEventArgs e)
        {
            suma();
            guarda();
        }
    }
}
