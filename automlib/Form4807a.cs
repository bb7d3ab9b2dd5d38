using System;
using System.Windows.Forms;

namespace automlib
{
    /// <summary>
    /// Informative return 480.7A (mortgage interest): the client's slips, one per document
    /// (lender, its number, whose slip, mortgage interest), kept in the client's record under
    /// Clientid + "F4807A". Opened as a dialog; saved when it closes. The caller passes no status,
    /// so the spouse's slips count when the client's header names a spouse.
    /// </summary>
    public partial class Form4807a : Form
    {
        private const string Registro = "F4807A";
        private Cautom c = new Cautom();
        private Comprobantes comprobantes;

        public string Servidor { get; set; } = "";
        public string Clientid { get; set; } = "";
        public string Ano { get; set; } = "";
        public string[] Heading { get; set; }

        public Form4807a()
        {
            InitializeComponent();
            comprobantes = new Comprobantes(new Control[] { textBox1, textBox2, checkBox1, textBox3 },
                new Label[] { label3, label4, null, label5 }, label6, button1, button2, button3, button4);
            comprobantes.alCambiar = suma;
        }

        /// <summary>Loads the saved slips.</summary>
        private void carga()
        {
            try
            {
                // No status is passed in: the spouse's slips count when the header names a spouse.
                comprobantes.Casados = Heading != null && Heading.Length > 43 && !string.IsNullOrWhiteSpace(Heading[43]);
                comprobantes.carga(Clientid + Registro, Servidor);
                label2.Text = comprobantes.nombres(Heading);
            }
            catch (Exception ex)
            {
                c.trampa(1, ex.Message);
            }
        }

        /// <summary>Shows the totals of the slips.</summary>
        private void suma()
        {
            try
            {
                label7.Text = comprobantes.totales();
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

        private void Form4807a_Load(object sender, EventArgs e)
        {
            Text = "DECLARACION INFORMATIVA 480.7A " + Ano;
            carga();
            suma();
        }

        private void Form4807a_FormClosing(object sender, FormClosingEventArgs e)
        {
            comprobantes.recoge();
            suma();
            guarda();
        }

        private void button5_Click(object sender, EventArgs e)
        {
            Close();
        }
    }
}
