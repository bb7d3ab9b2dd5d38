using System;
using System.Windows.Forms;
using automlib;

namespace TributaTipo1
{
    /// <summary>
    /// The second part of schedule F (interest and dividends): net interest, gross dividends (the
    /// corporations' plus schedule F's distributions of columns C, D and E passed in), net
    /// dividends, other and gross miscellaneous income. Lines kept under Clientid + "Anejo_FF";
    /// FormLargaNueva shows it (saved when it closes) or runs carga and sumaparaexpo, and reads the
    /// totals, some after Close, as plain values.
    /// </summary>
    public partial class AnejoFF : Form
    {
        private const string Registro = "Anejo_FF";
        private Cautom c = new Cautom();

        /// <summary>Saved only while 0 (not filed), as the return itself.</summary>
        public int EfileConfirmado { get; set; }
        public bool Residente { get; set; }
        public string[] Heading { get; set; }
        public string Clientid { get; set; } = "";
        public string estadopersonalfinalano { get; set; } = "";
        public string Ano { get; set; } = "";
        public string Servidor { get; set; } = "";
        public bool UsarCO { get; set; }
        /// <summary>Schedule F's dividend distributions, columns C, D and E (lines 5 to 7).</summary>
        public Int64 diviColC { get; set; }
        public Int64 diviColD { get; set; }
        public Int64 diviColE { get; set; }
        public bool tienef1true { get; set; }

        /// <summary>Line 3, net interest.</summary>
        public Int64 Intereses { get; private set; }
        /// <summary>Line 1, interest before its expenses.</summary>
        public Int64 salidaparainteresessingasto { get; private set; }
        /// <summary>Line 8, gross dividends.</summary>
        public Int64 Dividendocorpbruto { get; private set; }
        /// <summary>Line 10, net dividends.</summary>
        public Int64 Dividendos { get; private set; }
        /// <summary>Line 11.</summary>
        public Int64 Otrosingresos { get; private set; }
        /// <summary>Line 12.</summary>
        public Int64 IngresosMiscelAneosbruto { get; private set; }

        public AnejoFF()
        {
            InitializeComponent();
        }

        private Control[] Lineas
        {
            get { return new Control[] { textBox1, textBox2, textBox3, textBox4, textBox5, textBox6, textBox7, textBox8, textBox9, textBox10, textBox11, textBox12 }; }
        }

        private long valor(TextBox linea)
        {
            return c.tranformacadealong(linea.Text);
        }

        /// <summary>Loads the saved lines and schedule F's distributions, and sums.</summary>
        public void carga()
        {
            try
            {
                Anejoscomun.pon(Lineas, c.BinRecordLectorI(Clientid + Registro, Servidor));
                textBox5.Text = c.FormatNumeroComayCent(diviColC.ToString(), 8);
                textBox6.Text = c.FormatNumeroComayCent(diviColD.ToString(), 8);
                textBox7.Text = c.FormatNumeroComayCent(diviColE.ToString(), 8);
                label1.Text = Anejoscomun.nombre(Heading);
                sumaparaexpo();
            }
            catch (Exception ex)
            {
                c.trampa(1, ex.Message);
            }
        }

        /// <summary>Lines 3, 8 and 10, and the values FormLargaNueva reads.</summary>
        public void sumaparaexpo()
        {
            try
            {
                textBox3.Text = c.FormatNumeroComayCent((valor(textBox1) - valor(textBox2)).ToString(), 8);
                textBox8.Text = c.FormatNumeroComayCent((valor(textBox4) + valor(textBox5) + valor(textBox6) + valor(textBox7)).ToString(), 8);
                textBox10.Text = c.FormatNumeroComayCent((valor(textBox8) - valor(textBox9)).ToString(), 8);
                salidaparainteresessingasto = valor(textBox1);
                Intereses = valor(textBox3);
                Dividendocorpbruto = valor(textBox8);
                Dividendos = valor(textBox10);
                Otrosingresos = valor(textBox11);
                IngresosMiscelAneosbruto = valor(textBox12);
            }
            catch (Exception ex)
            {
                c.trampa(1, ex.Message);
            }
        }

        private void guarda()
        {
            try
            {
                if (EfileConfirmado != 0) return;
                c.GuardadatabinI(Anejoscomun.toma(Lineas), Clientid + Registro, Servidor);
            }
            catch (Exception ex)
            {
                c.trampa(1, ex.Message);
            }
        }

        private void AnejoFF_Load(object sender, EventArgs e)
        {
            Text = "ANEJO F (INTERESES Y DIVIDENDOS) " + Ano;
            carga();
        }

        private void AnejoFF_FormClosing(object sender, FormClosingEventArgs e)
        {
            sumaparaexpo();
            guarda();
        }

        private void linea_Leave(object sender, EventArgs e)
        {
            sumaparaexpo();
        }

        private void button1_Click(object sender, EventArgs e)
        {
            Close();
        }
    }
}
