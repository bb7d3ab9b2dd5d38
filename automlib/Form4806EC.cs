using System;
using System.Windows.Forms;

namespace automlib
{
    /// <summary>
    /// Informative return 480.6EC (pass-through entities): the client's slips, one per document
    /// (entity, employer number, whose slip, distributive share of income, tax paid by the
    /// entity), kept in the client's record under Clientid + "F4806EC". Opened as a dialog; saved
    /// when it closes. Residente (the return's resident box) is shown in the header.
    /// </summary>
    public partial class Form4806EC : Form
    {
        private const string Registro = "F4806EC";
        private Cautom c = new Cautom();
        private Comprobantes comprobantes;

        public string Servidor { get; set; } = "";
        public string Clientid { get; set; } = "";
        public string Ano { get; set; } = "";
        public string[] Heading { get; set; }
        public string estadopersonalfinalano { get; set; } = "";
        /// <summary>The contributor was a resident of Puerto Rico all year.</summary>
        public bool Residente { get; set; }

        public Form4806EC()
        {
            InitializeComponent();
            comprobantes = new Comprobantes(new Control[] { textBox1, textBox2, checkBox1, textBox3, textBox4 },
                new Label[] { label3, label4, null, label5, label6 }, label7, button1, button2, button3, button4);
            comprobantes.alCambiar = suma;
        }

        /// <summary>Loads the saved slips.</summary>
        private void carga()
        {
            try
            {
                comprobantes.Casados = estadopersonalfinalano == "1";
                comprobantes.carga(Clientid + Registro, Servidor);
                label2.Text = comprobantes.nombres(Heading) + (Residente ? "\nRESIDENTE DE PUERTO RICO" : "\nNO RESIDENTE DE PUERTO RICO");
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

        private void Form4806EC_Load(object sender, EventArgs e)
        {
            Text = "DECLARACION INFORMATIVA 480.6EC " + Ano;
            carga();
            suma();
        }

        private void Form4806EC_FormClosing(object sender, FormClosingEventArgs e)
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
