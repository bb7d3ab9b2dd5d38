using System;
using System.Windows.Forms;

namespace automlib
{
    /// <summary>
    /// Schedule B4: lines entered for the filer and the spouse, kept under Clientid + "AnejoB4".
    /// salida is the filer's total and salida2 the spouse's, which counts only for status "1",
    /// the status that carries spouse amounts; the return adds the two after the dialog closes.
    /// </summary>
    public partial class AnejoB4 : Form
    {
        private const string Registro = "AnejoB4";
        private readonly Cautom c = new Cautom();

        public int EfileConfirmado;
        public string[] Heading;
        public string Ano = "";
        public string Servidor = "";
        public string Clientid = "";
        public string estadopersonalfinalano = "";
        /// <summary>The filer's total, set when the form loads and closes.</summary>
        public long salida { get; set; }
        /// <summary>The spouse's total (0 unless the status is "1").</summary>
        public long salida2 { get; set; }

        public AnejoB4()
        {
            InitializeComponent();
        }

        private TextBox[] Descripciones { get { return new[] { textBox1, textBox2, textBox3, textBox4, textBox5, textBox6 }; } }
        private TextBox[] Contribuyente { get { return new[] { textBox21, textBox22, textBox23, textBox24, textBox25, textBox26 }; } }
        private TextBox[] Conyuge { get { return new[] { textBox31, textBox32, textBox33, textBox34, textBox35, textBox36 }; } }

        private void carga()
        {
            try
            {
                Lineasforma.Pon(c.BinRecordLectorI(Clientid + Registro, Servidor), Descripciones, Contribuyente, Conyuge);
                label2.Text = Lineasforma.Nombre(Heading, false);
            }
            catch (Exception ex) { c.trampa(1, ex.Message); }
        }

        private void suma()
        {
            try
            {
                salida = Lineasforma.Suma(c, Contribuyente);
                long conyuge = Lineasforma.Suma(c, Conyuge);
                salida2 = estadopersonalfinalano == "1" ? conyuge : 0;
                textBox17.Text = c.FormatNumeroComayCent(salida.ToString(), 8);
                textBox18.Text = c.FormatNumeroComayCent(conyuge.ToString(), 8);
                textBox16.Text = c.FormatNumeroComayCent((salida + salida2).ToString(), 8);
            }
            catch (Exception ex) { c.trampa(1, ex.Message); }
        }

        /// <summary>Saves the lines; a return already e-filed (EfileConfirmado not 0) is left as it is.</summary>
        private void guarda()
        {
            try
            {
                if (EfileConfirmado != 0) return;
                c.GuardadatabinI(Lineasforma.Toma(Descripciones, Contribuyente, Conyuge), Clientid + Registro, Servidor);
            }
            catch (Exception ex) { c.trampa(1, ex.Message); }
        }

        private void AnejoB4_Load(object sender, EventArgs e)
        {
            carga();
            suma();
        }

        private void AnejoB4_FormClosing(object sender, FormClosingEventArgs e)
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
