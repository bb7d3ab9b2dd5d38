using System;
using System.Windows.Forms;
using automlib;

namespace TributaTipo1
{
    /// <summary>
    /// Schedule IE (ANEJO IE), excluded and exempt income, a column for the contributor and one for
    /// the spouse; the spouse's column counts only for status "1". Its lines are kept under
    /// Clientid + "Anejo_IE"; lines 7 and 8 come from the return. carga loads and sums (false when
    /// there is nothing saved), casoCoautomatico takes the young people's exempt income from CO,
    /// guarda saves. The totals FormLargaNueva reads are plain values that stay after Close.
    /// </summary>
    public partial class AnejoIE : Form
    {
        private const string Registro = "Anejo_IE";
        private Cautom c = new Cautom();
        private TextBox[,] filas;

        public string estadopersonalfinalano { get; set; } = "";
        public string[] Heading { get; set; }
        public string Ano { get; set; } = "";
        public bool UsarCO { get; set; }
        public bool Formalargasy { get; set; }
        /// <summary>Saved only while 0 (not filed), as the return itself.</summary>
        public int EfileConfirmado { get; set; }
        public string Servidor { get; set; } = "";
        public string Clientid { get; set; } = "";
        public bool calladoporfavor { get; set; }
        /// <summary>Line 7, income from outside Puerto Rico: contributor, spouse.</summary>
        public string IngresodefuentesfueradePuertoRico { get; set; }
        public string IngresodefuentesfueradePuertoRicoc { get; set; }
        /// <summary>Line 8, the contributor's exempt federal income.</summary>
        public string IngresodefedralexentoNoco { get; set; }
        /// <summary>The young people's exempt income from schedule CO (casoCoautomatico).</summary>
        public string IngresoexentoJobenesfedco { get; set; } = "";

        /// <summary>Line 1, social security benefits.</summary>
        public long totalIESSA1099 { get; private set; }
        public long totalIESSA1099C { get; private set; }
        /// <summary>Line 2, exempt pensions.</summary>
        public long PensionesExentasIE { get; private set; }
        public long PensionesExentasIECony { get; private set; }
        /// <summary>Line 3, unemployment compensation.</summary>
        public string IEDesempleo { get; private set; } = "";
        public string IEDesempleoConyu { get; private set; } = "";
        /// <summary>Line 4, young people's exempt wages.</summary>
        public long ingreexejobenes { get; private set; }
        public long ingreexejobenesc { get; private set; }
        /// <summary>Line 5, business expense reimbursements.</summary>
        public string IErembolsosnegocioscontry { get; private set; } = "";
        public string IErembolsosnegociosconyu { get; private set; } = "";
        /// <summary>Line 6, exempt business income, for the work credit.</summary>
        public long ingresodenegosiosyexentosparacredtrab { get; private set; }
        public long ingresodenegosiosyexentosparacredtrabc { get; private set; }
        /// <summary>Line 10, the total (part III, line 1).</summary>
        public string totalIEparte3Alinea1Contry { get; private set; } = "";
        public string totalIEparte3Alinea1Conyu { get; private set; } = "";
        /// <summary>The total, for the gradual-adjustment and exemption check.</summary>
        public string CanIEparachekearajustegradualtotexensionbContry { get; private set; } = "";
        public string CanIEparachekearajustegradualtotexensionbConyu { get; private set; } = "";
        /// <summary>Line 11, exempt income subject to the alternate basic tax.</summary>
        public string totalcontribbasicaaltIEcontry { get; private set; } = "";
        public string totalcontribbasicaaltIEconyu { get; private set; } = "";
        /// <summary>Line 12.</summary>
        public long calculadoralineaporcientodescuento { get; private set; }
        public long calculadoralineaporcientodescuentoC { get; private set; }
        /// <summary>Pensioners' exempt income: lines 1 and 2.</summary>
        public long restass { get; private set; }
        public long restassc { get; private set; }
        /// <summary>Exempt wages for the work credit: line 4, and line 4 plus line 5.</summary>
        public long ingresosumarrcreditotrabsinrebolsos { get; private set; }
        public long ingresosumarrcreditotrabsinrebolsosc { get; private set; }
        public long ingresosumarcreditotrab { get; private set; }
        public long ingresosumarcreditotrabc { get; private set; }
        /// <summary>Both filers' total without the pensions of line 2, for schedule A.</summary>
        public string limiteHypotecIEsinH { get; private set; } = "";

        public AnejoIE()
        {
            InitializeComponent();
            filas = new TextBox[,] { { textBox1, textBox2 }, { textBox3, textBox4 }, { textBox5, textBox6 }, { textBox7, textBox8 },
                { textBox9, textBox10 }, { textBox11, textBox12 }, { textBox13, textBox14 }, { textBox15, textBox16 },
                { textBox17, textBox18 }, { textBox19, textBox20 }, { textBox21, textBox22 }, { textBox23, textBox24 } };
        }

        private Control[] Lineas
        {
            get
            {
                Control[] lineas = new Control[filas.Length];
                for (int i = 0; i < lineas.Length; i++) lineas[i] = filas[i / 2, i % 2];
                return lineas;
            }
        }

        /// <summary>Loads the saved lines and the return's lines 7 and 8, and sums; false when nothing is saved.</summary>
        public bool carga()
        {
            try
            {
                string[] datos = c.BinRecordLectorI(Clientid + Registro, Servidor);
                Anejoscomun.pon(Lineas, datos);
                if (IngresodefuentesfueradePuertoRico != null) textBox13.Text = c.FormatNumeroComayCent(IngresodefuentesfueradePuertoRico, 8);
                if (IngresodefuentesfueradePuertoRicoc != null) textBox14.Text = c.FormatNumeroComayCent(IngresodefuentesfueradePuertoRicoc, 8);
                if (IngresodefedralexentoNoco != null) textBox15.Text = c.FormatNumeroComayCent(IngresodefedralexentoNoco, 8);
                label1.Text = Anejoscomun.nombre(Heading);
                suma();
                return datos != null;
            }
            catch (Exception ex)
            {
                c.trampa(1, ex.Message);
                return false;
            }
        }

        /// <summary>The CO case: the young people's exempt income of schedule CO fills line 4 of the contributor.</summary>
        public void casoCoautomatico()
        {
            try
            {
                if (c.tranformacadealong(IngresoexentoJobenesfedco) > 0)
                    textBox7.Text = c.FormatNumeroComayCent(IngresoexentoJobenesfedco, 8);
                suma();
            }
            catch (Exception ex)
            {
                c.trampa(1, ex.Message);
            }
        }

        /// <summary>A line of one column (0 contributor, 1 spouse); the spouse's counts only for status "1".</summary>
        private long linea(int fila, int columna)
        {
            if (columna == 1 && estadopersonalfinalano != "1") return 0;
            return c.tranformacadealong(filas[fila, columna].Text);
        }

        private void suma()
        {
            long[] total = new long[2];
            for (int k = 0; k < 2; k++)
            {
                for (int fila = 0; fila < 9; fila++) total[k] += linea(fila, k);
                filas[9, k].Text = c.FormatNumeroComayCent(total[k].ToString(), 8);
            }
            totalIESSA1099 = linea(0, 0);
            totalIESSA1099C = linea(0, 1);
            PensionesExentasIE = linea(1, 0);
            PensionesExentasIECony = linea(1, 1);
            IEDesempleo = linea(2, 0).ToString();
            IEDesempleoConyu = linea(2, 1).ToString();
            ingreexejobenes = linea(3, 0);
            ingreexejobenesc = linea(3, 1);
            IErembolsosnegocioscontry = linea(4, 0).ToString();
            IErembolsosnegociosconyu = linea(4, 1).ToString();
            ingresodenegosiosyexentosparacredtrab = linea(5, 0);
            ingresodenegosiosyexentosparacredtrabc = linea(5, 1);
            totalIEparte3Alinea1Contry = total[0].ToString();
            totalIEparte3Alinea1Conyu = total[1].ToString();
            CanIEparachekearajustegradualtotexensionbContry = total[0].ToString();
            CanIEparachekearajustegradualtotexensionbConyu = total[1].ToString();
            totalcontribbasicaaltIEcontry = linea(10, 0).ToString();
            totalcontribbasicaaltIEconyu = linea(10, 1).ToString();
            calculadoralineaporcientodescuento = linea(11, 0);
            calculadoralineaporcientodescuentoC = linea(11, 1);
            restass = linea(0, 0) + linea(1, 0);
            restassc = linea(0, 1) + linea(1, 1);
            ingresosumarrcreditotrabsinrebolsos = linea(3, 0);
            ingresosumarrcreditotrabsinrebolsosc = linea(3, 1);
            ingresosumarcreditotrab = linea(3, 0) + linea(4, 0);
            ingresosumarcreditotrabc = linea(3, 1) + linea(4, 1);
            limiteHypotecIEsinH = (total[0] - linea(1, 0) + total[1] - linea(1, 1)).ToString();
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

        private void AnejoIE_Load(object sender, EventArgs e)
        {
            Text = "ANEJO IE " + Ano;
            carga();
            if (UsarCO) casoCoautomatico();
        }

        private void AnejoIE_FormClosing(object sender, FormClosingEventArgs e)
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
