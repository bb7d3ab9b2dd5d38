using System;
using System.Windows.Forms;

namespace automlib
{
    /// <summary>
    /// Schedule B3: lines entered for the filer and the spouse, kept under Clientid + "AnejoB3".
    /// Its total, in textBox16 (read by the return as ELbuferDElB3), is the filer's column plus
    /// the spouse's column only for status "1", the status that carries spouse amounts. The
    /// residence, military and separate-property flags, the dependents and the adjusted gross
    /// income passed in are shown for reference.
    /// </summary>
    public partial class ANEJO_B3 : Form
    {
        private const string Registro = "AnejoB3";
        private readonly Cautom c = new Cautom();

        public int EfileConfirmado;
        public string[] Heading;
        public string Ano = "";
        public string Servidor = "";
        public string Clientid = "";
        public string estadopersonalfinalano = "";
        public string IngresoBrutoajustado = "";
        public bool residentetodoelano;
        public bool soldadoenelano;
        public bool Ccapitulaciones;
        public int dependientes;
        public int dependientescompartidos;
        public bool formacorta;

        public ANEJO_B3()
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
                textBox41.Text = dependientes.ToString();
                textBox42.Text = dependientescompartidos.ToString();
                checkBox1.Checked = residentetodoelano;
                checkBox2.Checked = soldadoenelano;
                checkBox3.Checked = Ccapitulaciones;
            }
            catch (Exception ex) { c.trampa(1, ex.Message); }
        }

        /// <summary>Totals the columns into textBox17, textBox18 and the schedule's total textBox16.</summary>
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

        private void ANEJO_B3_Load(object sender, EventArgs e)
        {
            carga();
            suma();
        }

        private void ANEJO_B3_FormClosing(object sender, FormClosingEventArgs e)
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
