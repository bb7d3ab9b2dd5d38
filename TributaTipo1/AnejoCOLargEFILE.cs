using System;
using System.Windows.Forms;
using automlib;

namespace TributaTipo1
{
    /// <summary>
    /// Schedule CO (ANEJO CO), the optional computation: each spouse's income, deductions and tax
    /// in a column of its own, the tax from the regular table on each spouse's net income. Its
    /// lines are kept under Clientid + "Anejo_CO". FormLargaNueva runs it hidden (SoyControlrem,
    /// carga, creditotrabajosuma) and reads the lines and totals back, or shows it as an MDI child
    /// that is saved when it closes.
    /// </summary>
    public partial class AnejoCOLargEFILE : Form
    {
        private const string Registro = "Anejo_CO";
        private Cautom c = new Cautom();
        private TextBox[,] filas;

        public string Ano { get; set; } = "";
        /// <summary>The client header; FormLargaNueva takes it back after the CO run.</summary>
        public string[] Heading { get; set; }
        public long calculadoralineaporcientodescuento { get; set; }
        public long calculadoralineaporcientodescuentoC { get; set; }
        public bool tienef1true { get; set; }
        public string Clientid { get; set; } = "";
        /// <summary>Resident of Puerto Rico; the caller sets it only to true, otherwise the saved box stays.</summary>
        public bool ResidentePr { get; set; }
        /// <summary>US citizen; the caller sets it only to true, otherwise the saved box stays.</summary>
        public bool ciudadanoUS { get; set; }
        public bool AnejoXn { get; set; }
        public bool Medicoa142017Cont { get; set; }
        public bool Medicoa142017Yuge { get; set; }
        public bool retirado { get; set; }
        /// <summary>480.7C received (schedule H): set by the caller or the saved box, and read back.</summary>
        public bool inf487creoHAnual { get; set; }
        public bool datasalidasyactivado { get; set; }
        public bool Registradotrue { get; set; }
        public string Servidor { get; set; } = "";
        /// <summary>Saved only while 0 (not filed), as the return itself.</summary>
        public int EfileConfirmado { get; set; }
        /// <summary>Government retirement contributions (480.7C) of the contributor and of the spouse; each fills line 10 when more than zero.</summary>
        public string AportacionesSistemasgubernamentalesPensionesORretiro7 { get; set; } = "";
        public string AportacionesSistemasgubernamentalesPensionesORretiro7C { get; set; } = "";
        public string autoris { get; set; } = "";
        public string estadopersonalfinalano { get; set; } = "";
        public string CanIEparachekearajustegradualtotexensionbContry { get; set; } = "";
        public string CanIEparachekearajustegradualtotexensionbConyu { get; set; } = "";
        public string totalcontribbasicaaltIEcontry { get; set; } = "";
        public string totalcontribbasicaaltIEconyu { get; set; } = "";
        public string totalIEparte3Alinea1IEContry { get; set; } = "";
        public string totalIEparte3Alinea1IEConyu { get; set; } = "";
        public string limiteHypotecIEsinH { get; set; } = "";
        public string IErembolsosnegocioscontry { get; set; } = "";
        public string IErembolsosnegociosconyu { get; set; } = "";
        public bool silencioso { get; set; }
        public string IEDesempleo { get; set; } = "";
        public string IEDesempleoConyu { get; set; } = "";
        public bool NesesitaProrateo { get; set; }
        public string IngresofueradePR { get; set; } = "";
        public string IngresofueradePRConyu { get; set; } = "";
        /// <summary>True when FormLargaNueva runs it hidden.</summary>
        public bool SoyControlrem { get; set; }

        /// <summary>480.6A and 480.6B received (check boxes 3 and 4).</summary>
        public bool hay480a { get; private set; }
        public bool hay480b { get; private set; }
        /// <summary>Both spouses' tax (line 13).</summary>
        public string ContriDeterminadaInd { get; private set; } = "";
        /// <summary>Lines 4 to 7 (schedules K, L, M and N) of the contributor and of the spouse.</summary>
        public string DeducioneskT { get; private set; } = "";
        public string DeducionesLT { get; private set; } = "";
        public string DeducionesMT { get; private set; } = "";
        public string DeducionesNT { get; private set; } = "";
        public string DeducioneskCONYUT { get; private set; } = "";
        public string DeducionesLConyuT { get; private set; } = "";
        public string DeducionesMconyT { get; private set; } = "";
        public string DeducionesNconyT { get; private set; } = "";
        /// <summary>Schedules K, L and M of both spouses together.</summary>
        public string DeducioneskAmbos { get; private set; } = "";
        public string DeducionesLAmbos { get; private set; } = "";
        public string DeducionesMAmbos { get; private set; } = "";
        /// <summary>For the work credit (creditotrabajosuma): wages (lines 1 and 2) and business income (lines 4 to 6).</summary>
        public long SalariosSueldospropinasCt { get; private set; }
        public long SalariosSueldospropinasCtCony { get; private set; }
        public string GananciaIndustriaoNegocioCt { get; private set; } = "";
        public string GananciaIndustriaoNegocioCtCony { get; private set; } = "";

        public AnejoCOLargEFILE()
        {
            InitializeComponent();
            filas = new TextBox[,] { { textBox6, textBox7 }, { textBox9, textBox10 }, { textBox25, textBox26 }, { textBox11, textBox12 },
                { textBox13, textBox14 }, { textBox15, textBox16 }, { textBox17, textBox18 }, { textBox19, textBox20 },
                { textBox47, textBox48 }, { textBox21, textBox22 }, { textBox23, textBox24 }, { textBox27, textBox28 },
                { textBox29, textBox30 }, { textBox5, textBox8 } };
        }

        private Control[] Lineas
        {
            get
            {
                Control[] lineas = new Control[filas.Length + 6];
                for (int i = 0; i < filas.Length; i++) lineas[i] = filas[i / 2, i % 2];
                Control[] resto = { textBox120, checkBox1, checkBox2, checkBox3, checkBox4, checkBox5 };
                resto.CopyTo(lineas, filas.Length);
                return lineas;
            }
        }

        private long linea(int fila, int columna)
        {
            return c.tranformacadealong(filas[fila, columna].Text);
        }

        /// <summary>Loads the saved lines and the values the return passes in, and sums.</summary>
        public void carga()
        {
            try
            {
                Anejoscomun.pon(Lineas, c.BinRecordLectorI(Clientid + Registro, Servidor));
                if (ResidentePr) checkBox1.Checked = true;
                if (ciudadanoUS) checkBox2.Checked = true;
                if (inf487creoHAnual) checkBox5.Checked = true;
                if (c.tranformacadealong(AportacionesSistemasgubernamentalesPensionesORretiro7) > 0)
                    textBox21.Text = c.FormatNumeroComayCent(AportacionesSistemasgubernamentalesPensionesORretiro7, 8);
                if (c.tranformacadealong(AportacionesSistemasgubernamentalesPensionesORretiro7C) > 0)
                    textBox22.Text = c.FormatNumeroComayCent(AportacionesSistemasgubernamentalesPensionesORretiro7C, 8);
                label1.Text = Anejoscomun.nombre(Heading);
                suma();
            }
            catch (Exception ex)
            {
                c.trampa(1, ex.Message);
            }
        }

        /// <summary>
        /// Each spouse: adjusted gross income (lines 1 to 8), net income after lines 10 and 11 (not
        /// below zero) and its tax; then the totals and flags FormLargaNueva reads.
        /// </summary>
        private void suma()
        {
            long contribucion = 0;
            for (int k = 0; k < 2; k++)
            {
                long ingreso = 0;
                for (int fila = 0; fila < 8; fila++) ingreso += linea(fila, k);
                long neto = Math.Max(0, ingreso - linea(9, k) - linea(10, k));
                long determinada = Anejoscomun.contribucionregular(neto);
                filas[8, k].Text = c.FormatNumeroComayCent(ingreso.ToString(), 8);
                filas[11, k].Text = c.FormatNumeroComayCent(neto.ToString(), 8);
                filas[12, k].Text = c.FormatNumeroComayCent(determinada.ToString(), 8);
                contribucion += determinada;
            }
            ContriDeterminadaInd = contribucion.ToString();
            DeducioneskT = linea(3, 0).ToString();
            DeducionesLT = linea(4, 0).ToString();
            DeducionesMT = linea(5, 0).ToString();
            DeducionesNT = linea(6, 0).ToString();
            DeducioneskCONYUT = linea(3, 1).ToString();
            DeducionesLConyuT = linea(4, 1).ToString();
            DeducionesMconyT = linea(5, 1).ToString();
            DeducionesNconyT = linea(6, 1).ToString();
            DeducioneskAmbos = (linea(3, 0) + linea(3, 1)).ToString();
            DeducionesLAmbos = (linea(4, 0) + linea(4, 1)).ToString();
            DeducionesMAmbos = (linea(5, 0) + linea(5, 1)).ToString();
            ResidentePr = checkBox1.Checked;
            ciudadanoUS = checkBox2.Checked;
            hay480a = checkBox3.Checked;
            hay480b = checkBox4.Checked;
            inf487creoHAnual = checkBox5.Checked;
        }

        /// <summary>The work-credit amounts of each spouse: wages and federal wages; schedules K, L and M.</summary>
        public void creditotrabajosuma()
        {
            try
            {
                SalariosSueldospropinasCt = linea(0, 0) + linea(1, 0);
                SalariosSueldospropinasCtCony = linea(0, 1) + linea(1, 1);
                GananciaIndustriaoNegocioCt = (linea(3, 0) + linea(4, 0) + linea(5, 0)).ToString();
                GananciaIndustriaoNegocioCtCony = (linea(3, 1) + linea(4, 1) + linea(5, 1)).ToString();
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

        private void AnejoCOLargEFILE_Load(object sender, EventArgs e)
        {
            Text = "ANEJO CO " + Ano;
            carga();
        }

        private void AnejoCOLargEFILE_FormClosing(object sender, FormClosingEventArgs e)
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
