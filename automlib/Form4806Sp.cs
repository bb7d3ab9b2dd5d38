using System;
using System.Windows.Forms;

namespace automlib
{
    /// <summary>
    /// Informative return 480.6SP: the client's slips, one per document (payer, employer number,
    /// whose slip, services and other payments), kept in the client's record under Clientid +
    /// "F4806SP". hay480b says that a slip was entered; UsaFInicio that the slips carry other
    /// payments, which go to schedule F. FormLargaNueva shows it as a dialog (summed and saved
    /// when it closes) or loads and sums it without showing it.
    /// </summary>
    public partial class Form4806Sp : Form
    {
        private const string Registro = "F4806SP";
        private const int Otros = 4;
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
        /// <summary>At least one slip was entered.</summary>
        public bool hay480b { get; private set; }
        /// <summary>The slips carry other payments for schedule F.</summary>
        public bool UsaFInicio { get; private set; }

        public Form4806Sp()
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

        /// <summary>Works out hay480b and UsaFInicio from the slips and shows the totals.</summary>
        public void sumaparaexpo()
        {
            try
            {
                hay480b = comprobantes.Contados.Count > 0;
                UsaFInicio = comprobantes.suma(Otros) > 0;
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

        private void Form4806Sp_Load(object sender, EventArgs e)
        {
            Text = "DECLARACION INFORMATIVA 480.6SP " + Ano;
            carga();
            sumaparaexpo();
        }

        private void Form4806Sp_FormClosing(object sender, FormClosingEventArgs e)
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
