using System;
using System.Windows.Forms;

namespace automlib
{
    /// <summary>
    /// Form 1098 (mortgage interest): the client's statements, one per document (lender, its
    /// number, whose statement, mortgage interest, points paid), kept in the client's record under
    /// Clientid + "F1098". FormLargaNueva shows it as a dialog (saved when it closes) or loads and
    /// sums it without showing it; it reads nothing back, schedule A follows.
    /// </summary>
    public partial class Form1098 : Form
    {
        private const string Registro = "F1098";
        private Cautom c = new Cautom();
        private Comprobantes comprobantes;

        public bool datasalidasyactivado { get; set; }
        public bool Registradotrue { get; set; }
        /// <summary>2 when the return was filed: the slips are shown read-only and not saved.</summary>
        public int EfileConfirmado { get; set; }
        public string Servidor { get; set; } = "";
        public string Clientid { get; set; } = "";
        public string Ano { get; set; } = "";
        public string[] Heading { get; set; }
        public string estadopersonalfinalano { get; set; } = "";

        public Form1098()
        {
            InitializeComponent();
            comprobantes = new Comprobantes(new Control[] { textBox1, textBox2, checkBox1, textBox3, textBox4 },
                new Label[] { label3, label4, null, label5, label6 }, label7, button1, button2, button3, button4);
            comprobantes.alCambiar = sumaparaexpo;
        }

        /// <summary>Loads the saved slips.</summary>
        public void carga()
        {
            try
            {
                comprobantes.Casados = estadopersonalfinalano == "1";
                comprobantes.SoloLectura = EfileConfirmado == 2;
                comprobantes.carga(Clientid + Registro, Servidor);
                label2.Text = comprobantes.nombres(Heading);
            }
            catch (Exception ex)
            {
                c.trampa(1, ex.Message);
            }
        }

        /// <summary>Shows the totals of the slips.</summary>
        public void sumaparaexpo()
        {
            try
            {
                label8.Text = comprobantes.totales();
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
                comprobantes.guarda(Clientid + Registro, Servidor);
            }
            catch (Exception ex)
            {
                c.trampa(1, ex.Message);
            }
        }

        private void Form1098_Load(object sender, EventArgs e)
        {
            Text = "FORMULARIO 1098 " + Ano;
            carga();
            sumaparaexpo();
        }

        private void Form1098_FormClosing(object sender, FormClosingEventArgs e)
        {
            comprobantes.recoge();
            sumaparaexpo();
            guarda();
        }

        private void button5_Click(object sender, EventArgs e)
        {
            Close();
        }
    }
}
