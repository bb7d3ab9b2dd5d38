using System;
using System.Windows.Forms;

namespace automlib
{
    /// <summary>
    /// Schedule B, its B2 part: credit lines entered for the filer and the spouse, kept under
    /// Clientid + "AnejoB2". salida is the total the return carries (its ELbuferDElB2): the
    /// filer's column, plus the spouse's column only for status "1", the status that carries
    /// spouse amounts. The adjusted gross income passed in is shown for reference.
    /// </summary>
    public partial class AnejoBEfile : Form
    {
        private const string Registro = "AnejoB2";
        private readonly Cautom c = new Cautom();

        public int EfileConfirmado;
        public string[] Heading;
        public string Ano = "";
        public string Servidor = "";
        public string Clientid = "";
        public string estadopersonalfinalano = "";
        public string IngresoBrutoajustado = "";
        public bool formacorta;
        /// <summary>The schedule's total, set by suma; read by the return after the form closes.</summary>
        public string salida = "";

        public AnejoBEfile()
        {
            InitializeComponent();
        }

        private TextBox[] Descripciones { get { return new[] { textBox1, textBox2, textBox3, textBox4, textBox5, textBox6 }; } }
        private TextBox[] Contribuyente { get { return new[] { textBox21, textBox22, textBox23, textBox24, textBox25, textBox26 }; } }
        private TextBox[] Conyuge { get { return new[] { textBox31, textBox32, textBox33, textBox34, textBox35, textBox36 }; } }

        /// <summary>Loads the saved lines and shows the values passed in.</summary>
        public void carga()
        {
            try
            {
                Lineasforma.Pon(c.BinRecordLectorI(Clientid + Registro, Servidor), Descripciones, Contribuyente, Conyuge);
                label2.Text = Lineasforma.Nombre(Heading, false);
                textBox40.Text = c.FormatNumeroComayCent(IngresoBrutoajustado, 8);
            }
            catch (Exception ex) { c.trampa(1, ex.Message); }
        }

        /// <summary>Totals the columns and sets salida.</summary>
        public void suma()
        {
            try
            {
                long contribuyente = Lineasforma.Suma(c, Contribuyente);
                long conyuge = Lineasforma.Suma(c, Conyuge);
                textBox17.Text = c.FormatNumeroComayCent(contribuyente.ToString(), 8);
                textBox18.Text = c.FormatNumeroComayCent(conyuge.ToString(), 8);
                long total = contribuyente + (estadopersonalfinalano == "1" ? conyuge : 0);
                textBox16.Text = c.FormatNumeroComayCent(total.ToString(), 8);
                salida = textBox16.Text;
            }
            catch (Exception ex) { c.trampa(1, ex.Message); }
        }

        /// <summary>Saves the lines; a return already e-filed (EfileConfirmado not 0) is left as it is.</summary>
        public void guarda()
        {
            try
            {
                if (EfileConfirmado != 0) return;
                c.GuardadatabinI(Lineasforma.Toma(Descripciones, Contribuyente, Conyuge), Clientid + Registro, Servidor);
            }
            catch (Exception ex) { c.trampa(1, ex.Message); }
        }

        private void AnejoBEfile_Load(object sender, EventArgs e)
        {
            carga();
            suma();
        }

        private void AnejoBEfile_FormClosing(object sender, FormClosingEventArgs e)
        {
            suma();
            guarda();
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
