using System;
using System.Windows.Forms;

namespace automlib
{
    /// <summary>
    /// Informative return 480.7C (retirement plans and annuities): the slips of the contributor
    /// and the spouse, one per document (payer, employer number, whose slip, pension or annuity,
    /// lump-sum distribution, other distributions, contributions to government retirement
    /// systems), kept in the client's record under Clientid + "F4807C". It reports whether the
    /// pensions need schedule H (inf487creoHAnual), a lump sum schedule D (NecesitaanejoDDDD) and
    /// other distributions schedule F (nesesitaf), each person's contributions to government
    /// systems, and each person's pension for the pensioners' credit, which counts only for a
    /// resident: checkBox180 (resident all year) or checkBox181 (citizen resident part of the
    /// year), both set by the caller. Schedule H keeps its own entries.
    /// </summary>
    public partial class Form4807C : Form
    {
        private const string Registro = "F4807C";
        private const int Pension = 3, DistribucionTotal = 4, OtrasDistribuciones = 5, Aportaciones = 6;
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
        /// <summary>The slips carry pensions or annuities, which go to schedule H.</summary>
        public bool inf487creoHAnual { get; private set; }
        /// <summary>The contributor's pensions for the pensioners' credit (0 for a non-resident).</summary>
        public long ingrescreditopensionadosInform { get; private set; }
        public long ingrescreditopensionadosInformconyu { get; private set; }
        /// <summary>The contributor's contributions to government retirement systems.</summary>
        public string AportacionesSistemasgubernamentalesPensionesORretiro7 { get; private set; } = "";
        public string AportacionesSistemasgubernamentalesPensionesORretiro7C { get; private set; } = "";
        /// <summary>A lump-sum distribution was entered: schedule D is needed.</summary>
        public bool NecesitaanejoDDDD { get; private set; }
        /// <summary>Other distributions were entered: schedule F is needed.</summary>
        public bool nesesitaf { get; private set; }

        public Form4807C()
        {
            InitializeComponent();
            comprobantes = new Comprobantes(new Control[] { textBox1, textBox2, checkBox1, textBox3, textBox4, textBox5, textBox6 },
                new Label[] { label3, label4, null, label5, label6, label7, label8 }, label9, button1, button2, button3, button4);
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

        /// <summary>Works out the seven values FormLargaNueva reads and shows the totals.</summary>
        public void sumaparaexpo()
        {
            try
            {
                bool residente = checkBox180.Checked || checkBox181.Checked;
                inf487creoHAnual = comprobantes.suma(Pension) > 0;
                ingrescreditopensionadosInform = residente ? comprobantes.suma(Pension, false) : 0;
                ingrescreditopensionadosInformconyu = residente ? comprobantes.suma(Pension, true) : 0;
                AportacionesSistemasgubernamentalesPensionesORretiro7 = comprobantes.suma(Aportaciones, false).ToString();
                AportacionesSistemasgubernamentalesPensionesORretiro7C = comprobantes.suma(Aportaciones, true).ToString();
                NecesitaanejoDDDD = comprobantes.suma(DistribucionTotal) > 0;
                nesesitaf = comprobantes.suma(OtrasDistribuciones) > 0;
                label10.Text = comprobantes.totales();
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

        private void Form4807C_Load(object sender, EventArgs e)
        {
            Text = "DECLARACION INFORMATIVA 480.7C " + Ano;
            carga();
            sumaparaexpo();
        }

        private void Form4807C_FormClosing(object sender, FormClosingEventArgs e)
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
