using System;
using System.Windows.Forms;
using automlib;

namespace TributaTipo1
{
    /// <summary>
    /// Schedule F (ANEJO F), other income: IRA, government-plan, qualified-plan and hurricane
    /// distributions and miscellaneous income, a column for the contributor, one for the spouse
    /// (C) and both together (A; the spouse's counts only for status "1"), and the dividend
    /// distributions of columns C, D and E that AnejoFF takes. Lines kept under Clientid +
    /// "Anejo_F"; FormLargaNueva shows it (saved when it closes) or runs carga and sumaparaexpo.
    /// </summary>
    public partial class ANEJOF : Form
    {
        private const string Registro = "Anejo_F";
        private Cautom c = new Cautom();
        private TextBox[,] filas;

        /// <summary>Saved only while 0 (not filed), as the return itself.</summary>
        public int EfileConfirmado { get; set; }
        public string[] Heading { get; set; }
        public string Clientid { get; set; } = "";
        public string estadopersonalfinalano { get; set; } = "";
        public string Ano { get; set; } = "";
        public string Servidor { get; set; } = "";
        public bool UsarCO { get; set; }
        public bool Residente { get; set; }

        /// <summary>Line 1, IRA distributions.</summary>
        public Int64 irasaport { get; private set; }
        public Int64 irasaportA { get; private set; }
        /// <summary>Line 2, government-plan distributions.</summary>
        public Int64 totplanesgub { get; private set; }
        public Int64 totplanesgubA { get; private set; }
        /// <summary>Line 3, deferred-compensation or qualified-plan distributions.</summary>
        public Int64 DistPlanCompedifyoRetiroCuali { get; private set; }
        public Int64 DistPlanCompedifyoRetiroCualiC { get; private set; }
        public Int64 DistPlanCompedifyoRetiroCualiA { get; private set; }
        /// <summary>Line 4, hurricane distributions.</summary>
        public Int64 anejofingresoHuracan { get; private set; }
        public Int64 anejofingresoHuracanA { get; private set; }
        /// <summary>Line 5, gross miscellaneous income.</summary>
        public Int64 IngresosMiscelAneosbruto { get; private set; }
        public Int64 IngresosMiscelAneosbrutoc { get; private set; }
        public Int64 IngresosMiscelAneosbrutoa { get; private set; }
        /// <summary>Line 7, net miscellaneous income (line 5 less line 6).</summary>
        public Int64 ingresomisel { get; private set; }
        public Int64 ingresomiselC { get; private set; }
        public Int64 ingresomiselA { get; private set; }
        public Int64 ingresosmiseaNBAA { get; private set; }
        /// <summary>Lines 8 to 10, dividend distributions of columns C, D and E.</summary>
        public Int64 DistribC { get; private set; }
        public Int64 DistribD { get; private set; }
        public Int64 DistribE { get; private set; }

        public ANEJOF()
        {
            InitializeComponent();
            filas = new TextBox[,] { { textBox1, textBox2, textBox3 }, { textBox4, textBox5, textBox6 }, { textBox7, textBox8, textBox9 },
                { textBox10, textBox11, textBox12 }, { textBox13, textBox14, textBox15 }, { textBox16, textBox17, textBox18 },
                { textBox19, textBox20, textBox21 } };
        }

        private Control[] Lineas
        {
            get
            {
                Control[] lineas = new Control[filas.Length + 3];
                for (int i = 0; i < filas.Length; i++) lineas[i] = filas[i / 3, i % 3];
                lineas[filas.Length] = textBox22;
                lineas[filas.Length + 1] = textBox23;
                lineas[filas.Length + 2] = textBox24;
                return lineas;
            }
        }

        /// <summary>A line of one column (0 contributor, 1 spouse, 2 both).</summary>
        private long linea(int fila, int columna)
        {
            return c.tranformacadealong(filas[fila, columna].Text);
        }

        public void carga()
        {
            try
            {
                Anejoscomun.pon(Lineas, c.BinRecordLectorI(Clientid + Registro, Servidor));
                label1.Text = Anejoscomun.nombre(Heading);
                sumaparaexpo();
            }
            catch (Exception ex)
            {
                c.trampa(1, ex.Message);
            }
        }

        /// <summary>Line 7 and the "both" column, then the values FormLargaNueva reads.</summary>
        public void sumaparaexpo()
        {
            try
            {
                for (int k = 0; k < 2; k++)
                    filas[6, k].Text = c.FormatNumeroComayCent((linea(4, k) - linea(5, k)).ToString(), 8);
                for (int fila = 0; fila < 7; fila++)
                {
                    long ambos = linea(fila, 0) + (estadopersonalfinalano == "1" ? linea(fila, 1) : 0);
                    filas[fila, 2].Text = c.FormatNumeroComayCent(ambos.ToString(), 8);
                }
                irasaport = linea(0, 0);
                irasaportA = linea(0, 2);
                totplanesgub = linea(1, 0);
                totplanesgubA = linea(1, 2);
                DistPlanCompedifyoRetiroCuali = linea(2, 0);
                DistPlanCompedifyoRetiroCualiC = linea(2, 1);
                DistPlanCompedifyoRetiroCualiA = linea(2, 2);
                anejofingresoHuracan = linea(3, 0);
                anejofingresoHuracanA = linea(3, 2);
                IngresosMiscelAneosbruto = linea(4, 0);
                IngresosMiscelAneosbrutoc = linea(4, 1);
                IngresosMiscelAneosbrutoa = linea(4, 2);
                ingresomisel = linea(6, 0);
                ingresomiselC = linea(6, 1);
                ingresomiselA = linea(6, 2);
                ingresosmiseaNBAA = linea(6, 2);
                DistribC = c.tranformacadealong(textBox22.Text);
                DistribD = c.tranformacadealong(textBox23.Text);
                DistribE = c.tranformacadealong(textBox24.Text);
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

        private void ANEJOF_Load(object sender, EventArgs e)
        {
            Text = "ANEJO F " + Ano;
            carga();
        }

        private void ANEJOF_FormClosing(object sender, FormClosingEventArgs e)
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
