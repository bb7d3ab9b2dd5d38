using System;
using System.Windows.Forms;
using automlib;

namespace TributaTipo1
{
    /// <summary>
    /// Schedule P (ANEJO P), the gradual adjustment: 5% of the net taxable income over 500,000, at
    /// most 8,895 plus 33% of the personal and dependents' exemptions. The return passes the net
    /// income and the exemptions; carga loads, takes them and computes exportarco1, guarda saves
    /// the lines under Clientid + "Anejo_P".
    /// </summary>
    public partial class anejoP : Form
    {
        private const string Registro = "Anejo_P";
        private Cautom c = new Cautom();

        /// <summary>Saved only while 0 (not filed), as the return itself.</summary>
        public int EfileConfirmado { get; set; }
        public bool formalarga { get; set; }
        public string Servidor { get; set; } = "";
        public bool soydiag { get; set; }
        /// <summary>Net taxable income (line 1).</summary>
        public string ingresoneto { get; set; }
        public string Clientid { get; set; } = "";
        public bool UsarAutomatico { get; set; }
        public bool UsarCO { get; set; }
        /// <summary>Personal and dependents' exemptions (line 2).</summary>
        public string EXENCIONesvarias { get; set; }
        public string estadopersonalfinalano { get; set; } = "";
        public bool Medicoa142017Cont { get; set; }
        public bool Medicoa142017Yuge { get; set; }
        public bool usara2contry { get; set; }

        /// <summary>Line 6, the gradual adjustment.</summary>
        public string exportarco1 { get; private set; } = "";

        public anejoP()
        {
            InitializeComponent();
        }

        private Control[] Lineas
        {
            get { return new Control[] { textBox1, textBox2, textBox3, textBox4, textBox5, textBox6 }; }
        }

        /// <summary>Loads the saved lines, takes the net income and exemptions passed in, and computes.</summary>
        public void carga()
        {
            try
            {
                Anejoscomun.pon(Lineas, c.BinRecordLectorI(Clientid + Registro, Servidor));
                if (ingresoneto != null) textBox1.Text = c.FormatNumeroComayCent(ingresoneto, 8);
                if (EXENCIONesvarias != null) textBox2.Text = c.FormatNumeroComayCent(EXENCIONesvarias, 8);
                suma();
            }
            catch (Exception ex)
            {
                c.trampa(1, ex.Message);
            }
        }

        private void suma()
        {
            // Example: 600,000 of net income gives 5% of 100,000 = 5,000; with no exemptions the
            // limit is 8,895, so 5,000.
            long exceso = Math.Max(0, c.tranformacadealong(textBox1.Text) - 500000);
            long porciento = (long)Math.Round(exceso * 0.05m, MidpointRounding.AwayFromZero);
            long limite = 8895 + (long)Math.Round(c.tranformacadealong(textBox2.Text) * 0.33m, MidpointRounding.AwayFromZero);
            long ajuste = Math.Min(porciento, limite);
            textBox3.Text = c.FormatNumeroComayCent(exceso.ToString(), 8);
            textBox4.Text = c.FormatNumeroComayCent(porciento.ToString(), 8);
            textBox5.Text = c.FormatNumeroComayCent(limite.ToString(), 8);
            textBox6.Text = c.FormatNumeroComayCent(ajuste.ToString(), 8);
            exportarco1 = ajuste.ToString();
        }

        public void guarda()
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

        private void anejoP_Load(object sender, EventArgs e)
        {
            Text = "ANEJO P";
            carga();
        }

        private void anejoP_FormClosing(object sender, FormClosingEventArgs e)
        {
            guarda();
        }

        private void button1_Click(object sender, EventArgs e)
        {
            Close();
        }
    }
}
