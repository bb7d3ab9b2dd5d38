using System;
using System.Windows.Forms;
using automlib;

namespace TributaTipo1
{
    /// <summary>
    /// Form 2668, the regular tax worked from the net taxable income entered: on the contributor's
    /// alone (salida1) and on the contributor's and the spouse's together (salida1a, which the
    /// return takes for status "1"). Lines kept under Clientid + "F2668"; FormLargaNueva shows it
    /// (saved when it closes) or runs carga.
    /// </summary>
    public partial class Form2668 : Form
    {
        private const string Registro = "F2668";
        private Cautom c = new Cautom();

        public string Ano { get; set; } = "";
        public string[] Heading { get; set; }
        public string Clientid { get; set; } = "";
        public string estadopersonalfinalano { get; set; } = "";
        public bool UsarCO { get; set; }
        public bool datasalidasyactivado { get; set; }
        public string Servidor { get; set; } = "";
        /// <summary>Saved only while 0 (not filed), as the return itself.</summary>
        public int EfileConfirmado { get; set; }

        /// <summary>Line 3, the tax on line 1.</summary>
        public Int64 salida1 { get; private set; }
        /// <summary>Line 4, the tax on lines 1 and 2 together.</summary>
        public Int64 salida1a { get; private set; }

        public Form2668()
        {
            InitializeComponent();
        }

        private Control[] Lineas
        {
            get { return new Control[] { textBox1, textBox2, textBox3, textBox4 }; }
        }

        /// <summary>Loads the saved lines and works the tax.</summary>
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
            long contribuyente = c.tranformacadealong(textBox1.Text);
            salida1 = Anejoscomun.contribucionregular(contribuyente);
            salida1a = Anejoscomun.contribucionregular(contribuyente + c.tranformacadealong(textBox2.Text));
            textBox3.Text = c.FormatNumeroComayCent(salida1.ToString(), 8);
            textBox4.Text = c.FormatNumeroComayCent(salida1a.ToString(), 8);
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

        private void Form2668_Load(object sender, EventArgs e)
        {
            Text = "FORMULARIO 2668 " + Ano;
            carga();
        }

        private void Form2668_FormClosing(object sender, FormClosingEventArgs e)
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
