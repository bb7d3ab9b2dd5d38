using System;
using System.Windows.Forms;

namespace automlib
{
    /// <summary>
    /// Detail worksheet 8: up to four described amounts for the filer and for the spouse, kept
    /// under Clientid + "Detalle8". The caller ticks whose amounts count: checkBox1 the filer's,
    /// checkBox2 the spouse's, checkBox3 both; textBox10 is the total of the columns so chosen
    /// (the return copies it to its textBox270). checkBox4 and checkBox5 tell a calendar year from
    /// a fiscal year. The boxes are set by the caller, so only the lines are saved.
    /// </summary>
    public partial class Detalle8 : Form
    {
        private const string Registro = "Detalle8";
        private readonly Cautom c = new Cautom();

        public string Ano = "";
        public string Servidor = "";
        public string Clientid = "";

        public Detalle8()
        {
            InitializeComponent();
        }

        private TextBox[] Descripciones { get { return new[] { textBox1, textBox2, textBox3, textBox4 }; } }
        private TextBox[] Contribuyente { get { return new[] { textBox11, textBox12, textBox13, textBox14 }; } }
        private TextBox[] Conyuge { get { return new[] { textBox21, textBox22, textBox23, textBox24 }; } }

        /// <summary>Loads the saved lines and totals them into textBox10.</summary>
        public void carga()
        {
            try
            {
                Lineasforma.Pon(c.BinRecordLectorI(Clientid + Registro, Servidor), Descripciones, Contribuyente, Conyuge);
                suma();
            }
            catch (Exception ex) { c.trampa(1, ex.Message); }
        }

        private void suma()
        {
            try
            {
                long contribuyente = Lineasforma.Suma(c, Contribuyente);
                long conyuge = Lineasforma.Suma(c, Conyuge);
                textBox17.Text = c.FormatNumeroComayCent(contribuyente.ToString(), 8);
                textBox18.Text = c.FormatNumeroComayCent(conyuge.ToString(), 8);
                long total = 0;
                if (checkBox1.Checked || checkBox3.Checked) total += contribuyente;
                if (checkBox2.Checked || checkBox3.Checked) total += conyuge;
                textBox10.Text = c.FormatNumeroComayCent(total.ToString(), 8);
            }
            catch (Exception ex) { c.trampa(1, ex.Message); }
        }

        private void Detalle8_Load(object sender, EventArgs e)
        {
            carga();
        }

        private void Detalle8_FormClosing(object sender, FormClosingEventArgs e)
        {
            try
            {
                suma();
                c.GuardadatabinI(Lineasforma.Toma(Descripciones, Contribuyente, Conyuge), Clientid + Registro, Servidor);
            }
            catch (Exception ex) { c.trampa(1, ex.Message); }
        }

        private void cheque_CheckedChanged(object sender, EventArgs e)
        {
            suma();
        }

        private void cantidad_Validated(object sender, EventArgs e)
        {
            Lineasforma.Arregla(c, (TextBox)sender);
            suma();
        }

        private void button1_Click(object sender, EventArgs e)
        {
            Close();
        }
    }
}
