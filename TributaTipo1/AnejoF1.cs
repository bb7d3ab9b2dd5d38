using System;
using System.Windows.Forms;
using automlib;

namespace TributaTipo1
{
    /// <summary>
    /// Schedule F1 (ANEJO F1): income less expenses. DATASalida holds the net income first (the
    /// return ticks "needs F1" when it is more than zero), then the two entry lines. Lines kept
    /// under Clientid + "Anejo_F1"; FormLargaNueva shows it (saved when it closes) or runs carga.
    /// </summary>
    public partial class AnejoF1 : Form
    {
        private const string Registro = "Anejo_F1";
        private Cautom c = new Cautom();

        public string[] Heading { get; set; }
        public string Ano { get; set; } = "";
        public string Clientid { get; set; } = "";
        public string lineaquellama { get; set; } = "";
        public bool formalarga { get; set; }
        public string Servidor { get; set; } = "";
        public bool soydiag { get; set; }
        /// <summary>Saved only while 0 (not filed), as the return itself.</summary>
        public int EfileConfirmado { get; set; }

        /// <summary>Net income (line 3), income (line 1), expenses (line 2).</summary>
        public string[] DATASalida { get; private set; } = { "0", "0", "0" };

        public AnejoF1()
        {
            InitializeComponent();
        }

        private Control[] Lineas
        {
            get { return new Control[] { textBox1, textBox2, textBox3 }; }
        }

        public void carga()
        {
            try
            {
                Anejoscomun.pon(Lineas, c.BinRecordLectorI(Clientid + Registro, Servidor));
                label1.Text = Anejoscomun.nombre(Heading);
                suma();
            }
            catch (Exception ex)
            {
                c.trampa(1, ex.Message);
            }
        }

        private void suma()
        {
            long ingresos = c.tranformacadealong(textBox1.Text);
            long gastos = c.tranformacadealong(textBox2.Text);
            textBox3.Text = c.FormatNumeroComayCent((ingresos - gastos).ToString(), 8);
            DATASalida = new[] { (ingresos - gastos).ToString(), ingresos.ToString(), gastos.ToString() };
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

        private void AnejoF1_Load(object sender, EventArgs e)
        {
            Text = "ANEJO F1 " + Ano;
            carga();
        }

        private void AnejoF1_FormClosing(object sender, FormClosingEventArgs e)
        {
            suma();
            guarda();
        }

        private void linea_Leave(object sender, EventArgs e)
        {
            suma();
        }

        private void button1_Click(object sender, EventArgs e)
        {
            Close();
        }
    }
}
