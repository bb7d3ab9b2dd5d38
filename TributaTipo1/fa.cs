using System;
using System.Windows.Forms;
using automlib;

namespace TributaTipo1
{
    /// <summary>
    /// Schedule A (ANEJO A), the deductions. Its lines are kept under Clientid + "Anejo_A". The
    /// total goes to textBox43 and, prorated for a part-year resident (NesesitaProrateo), to
    /// textBox76: the total times the part of the adjusted gross income that is not from outside
    /// Puerto Rico. FormLargaNueva shows it as a dialog (saved when it closes) or runs carga,
    /// anejoshypoteca, suma and guarda without showing it.
    /// </summary>
    public partial class fa : Form
    {
        private const string Registro = "Anejo_A";
        /// <summary>automlib.Form1098's statements: DSP, lender, number, spouse's "1", interest, points.</summary>
        private const string Registro1098 = "F1098";
        private Cautom c = new Cautom();
        private Clasedata dt = new Clasedata();

        public bool datasalidasyactivado { get; set; }
        public bool Registradotrue { get; set; }
        public string lineaquellama { get; set; } = "";
        public bool residentedepr { get; set; }
        public bool UsarCO { get; set; }
        public bool retirado { get; set; }
        public string Ano { get; set; } = "";
        public string[] Heading { get; set; }
        public bool formalarga { get; set; }
        public string Servidor { get; set; } = "";
        public string estadopersonalfinalano { get; set; } = "";
        public bool soydiag { get; set; }
        public string Clientid { get; set; } = "";
        /// <summary>Adjusted gross income; it replaces the saved line only when more than zero.</summary>
        public string Ingresobrutoajustado { get; set; } = "";
        public string IngresobrutoajustadoContryb { get; set; } = "";
        public string IngresobrutoajustadoConyug { get; set; } = "";
        public string limiteHypotecIEsinH { get; set; } = "";
        /// <summary>Income from outside Puerto Rico (both filers), for the proration.</summary>
        public string IngresofueradePR { get; set; } = "";
        /// <summary>Saved only while 0 (not filed), as the return itself.</summary>
        public int EfileConfirmado { get; set; }
        public string w2decontrybuyente { get; set; } = "";
        public string w2deconyuge { get; set; } = "";
        public string totalGastosRembolsados { get; set; } = "";
        public string totalGastosRembolsadosconyu { get; set; } = "";
        public string AportacionesSistemasgubernamentalesPensionesORretiro { get; set; } = "";
        /// <summary>
        /// The contributor's and the spouse's government retirement contributions together; when
        /// more than zero they fill line 6.
        /// </summary>
        public string AportacionesSistemasgubernamentalesPensionesORretiro7C { get; set; } = "";

        /// <summary>Part-year resident: the deductions are prorated (checkBox5).</summary>
        public bool NesesitaProrateo
        {
            get { return checkBox5.Checked; }
            set { checkBox5.Checked = value; }
        }

        public fa()
        {
            InitializeComponent();
        }

        private Control[] Lineas
        {
            get { return new Control[] { textBox1, textBox2, textBox3, textBox4, textBox5, textBox6, textBox7, textBox8, textBox9, textBox10, textBox43, textBox76 }; }
        }

        /// <summary>Loads the saved lines, then the values the return passes in, and sums.</summary>
        public void carga()
        {
            try
            {
                Anejoscomun.pon(Lineas, c.BinRecordLectorI(Clientid + Registro, Servidor));
                if (c.tranformacadealong(Ingresobrutoajustado) > 0)
                    textBox1.Text = c.FormatNumeroComayCent(Ingresobrutoajustado, 8);
                if (c.tranformacadealong(AportacionesSistemasgubernamentalesPensionesORretiro7C) > 0)
                    textBox7.Text = c.FormatNumeroComayCent(AportacionesSistemasgubernamentalesPensionesORretiro7C, 8);
                textBox11.Text = c.FormatNumeroComayCent(IngresofueradePR, 8);
                label1.Text = Anejoscomun.nombre(Heading);
                suma();
            }
            catch (Exception ex)
            {
                c.trampa(1, ex.Message);
            }
        }

        /// <summary>
        /// With usar1098 set, line 1 takes the mortgage interest and points of the client's form
        /// 1098 statements; the spouse's statements count only for status "1".
        /// </summary>
        public void anejoshypoteca(bool usar1098)
        {
            try
            {
                if (!usar1098) return;
                string[] datos = c.BinRecordLectorI(Clientid + Registro1098, Servidor);
                if (datos == null) return;
                long intereses = 0;
                for (int i = 0; i + 5 < datos.Length; i++)
                {
                    if (datos[i] != dt.DSP) continue;
                    if (datos[i + 3] == "1" && estadopersonalfinalano != "1") continue;
                    intereses += c.tranformacadealong(datos[i + 4]) + c.tranformacadealong(datos[i + 5]);
                }
                textBox2.Text = c.FormatNumeroComayCent(intereses.ToString(), 8);
            }
            catch (Exception ex)
            {
                c.trampa(1, ex.Message);
            }
        }

        /// <summary>Total of lines 1 to 9 (textBox43) and that total prorated (textBox76).</summary>
        public void suma()
        {
            try
            {
                long total = 0;
                foreach (TextBox linea in new[] { textBox2, textBox3, textBox4, textBox5, textBox6, textBox7, textBox8, textBox9, textBox10 })
                {
                    total += c.tranformacadealong(linea.Text);
                }
                textBox43.Text = c.FormatNumeroComayCent(total.ToString(), 8);
                // Example: 10,000 of deductions, 40,000 of income of which 10,000 from outside
                // Puerto Rico gives 7,500. With no income there is nothing to prorate by.
                long ingreso = c.tranformacadealong(textBox1.Text);
                long prorrateado = total;
                if (ingreso > 0)
                {
                    long dePR = Math.Max(0, ingreso - c.tranformacadealong(textBox11.Text));
                    prorrateado = (long)Math.Round((decimal)total * dePR / ingreso, MidpointRounding.AwayFromZero);
                }
                textBox76.Text = c.FormatNumeroComayCent(prorrateado.ToString(), 8);
            }
            catch (Exception ex)
            {
                c.trampa(1, ex.Message);
            }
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

        private void fa_Load(object sender, EventArgs e)
        {
            Text = "ANEJO A " + Ano;
            carga();
        }

        private void fa_FormClosing(object sender, FormClosingEventArgs e)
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
