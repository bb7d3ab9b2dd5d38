using System;
using System.Windows.Forms;
using automlib;

namespace TributaTipo1
{
    /// <summary>
    /// Schedule X ("ANEJO X"): the optional contribution of Sec. 1021.06 on the gross income from
    /// services. FormLargaNueva (anejox) passes its other income as line 2 and shows it as a
    /// dialog; afterwards it reads salida1c and, under the optional computation (UsarCO),
    /// salida2cy, and puts their sum in textBox299. The contributor column holds the whole
    /// return; the spouse column is open only under UsarCO with status "1". A column whose
    /// person does not elect the option gives 0. The lines are kept in the client's record
    /// Clientid + "Anejo_X": textBox1 to textBox15 in slots 0 to 14, then checkBox1 and
    /// checkBox2 as "1"/"0".
    /// </summary>
    public partial class AnejoX : Form
    {
        Cautom c = new Cautom();
        private const string Registro = "Anejo_X";

        public bool contribquierecoX;
        public bool conyuquierecoX;
        public string Ano = "";
        public bool UsarCO;
        public int EfileConfirmado;
        public string[] Heading = new string[0];
        public string lineaquellama = "";
        public string Clientid = "";
        public string estadopersonalfinalano = "";
        /// <summary>The return's credit for taxes paid to the United States or abroad (line 6).</summary>
        public string creditoextrangero = "";
        /// <summary>The return's adjusted gross income; only a positive value replaces the saved one.</summary>
        public string ingresobrutoajustM = "";
        public long CanIEparachekearajustegradualtotexensionbContry;
        public long CanIEparachekearajustegradualtotexensionbConyu;
        public bool formalarga;
        public bool soydiag;
        /// <summary>Each spouse's other income under the optional computation (line 2).</summary>
        public string ingresoCOparaAnejoX = "";
        public string ingresoCOparaAnejoXyuge = "";
        public string Servidor = "";
        /// <summary>The return's other income, line 2 of the contributor column without UsarCO.</summary>
        public long linea2;

        /// <summary>The contributor's net optional contribution (line 7).</summary>
        public long salida1c;
        /// <summary>The spouse's net optional contribution (line 7); 0 unless the spouse column is open.</summary>
        public long salida2cy;

        private TextBox[] lineas;

        public AnejoX()
        {
            InitializeComponent();
            lineas = new TextBox[] { textBox1, textBox2, textBox3, textBox4, textBox5, textBox6, textBox7, textBox8,
                textBox9, textBox10, textBox11, textBox12, textBox13, textBox14, textBox15 };
        }

        private void AnejoX_Load(object sender, EventArgs e)
        {
            carga();
        }

        /// <summary>
        /// Loads the saved lines and choices, takes the values the return passed and computes
        /// both columns.
        /// </summary>
        public void carga()
        {
            try
            {
                string[] registro = c.BinRecordLectorI(Clientid + Registro, Servidor);
                if (registro != null)
                {
                    Anejoscomun.pon(lineas, registro);
                    checkBox1.Checked = registro.Length > 15 && registro[15] == "1";
                    checkBox2.Checked = registro.Length > 16 && registro[16] == "1";
                }
                else
                {
                    // The return opens this schedule only when the optional contribution was
                    // answered yes, so a first opening starts with the contributor electing it.
                    checkBox1.Checked = true;
                }
                // A choice already made on the return is kept.
                if (contribquierecoX) { checkBox1.Checked = true; }
                if (conyuquierecoX) { checkBox2.Checked = true; }
                if (c.tranformacadealong(ingresobrutoajustM) > 0)
                {
                    textBox15.Text = c.FormatNumeroComayCent(ingresobrutoajustM, 8);
                }
                textBox6.Text = c.FormatNumeroComayCent(creditoextrangero, 8);
                label2.Text = Anejoscomun.nombre(Heading);
                if (EfileConfirmado != 0)
                {
                    label3.Text = "PLANILLA RADICADA: LOS CAMBIOS NO SE GUARDAN";
                }
                bool conyuge = ColumnaConyuge();
                checkBox2.Enabled = conyuge;
                textBox8.Enabled = conyuge;
                textBox13.Enabled = conyuge;
                suma();
            }
            catch (Exception ex)
            {
                c.trampa(1, ex.Message);
            }
        }

        /// <summary>The spouse is computed apart only under the optional computation, status "1".</summary>
        private bool ColumnaConyuge()
        {
            return UsarCO && estadopersonalfinalano == "1";
        }

        /// <summary>
        /// The rate of Sec. 1021.06 for a gross income from services: up to $100,000 6%, up to
        /// $200,000 10%, up to $300,000 15%, up to $400,000 17%, up to $500,000 20%. Above
        /// $500,000 the option does not apply (0).
        /// </summary>
        private static int Tasa(long ingreso)
        {
            if (ingreso <= 0) return 0;
            if (ingreso <= 100000) return 6;
            if (ingreso <= 200000) return 10;
            if (ingreso <= 300000) return 15;
            if (ingreso <= 400000) return 17;
            if (ingreso <= 500000) return 20;
            return 0;
        }

        /// <summary>
        /// Lines 2 to 7 of one column from its line 1, its other income and its credit; returns
        /// line 7, or 0 when the person does not elect the option.
        /// </summary>
        private long columna(TextBox servicios, TextBox otros, TextBox total, TextBox tasa, TextBox contribucion,
            TextBox credito, TextBox neta, long otrosingresos, bool elige)
        {
            long ingreso = c.tranformacadealong(servicios.Text);
            otros.Text = c.FormatNumeroComayCent(otrosingresos.ToString(), 8);
            total.Text = c.FormatNumeroComayCent((ingreso + otrosingresos).ToString(), 8);
            int porciento = Tasa(ingreso);
            tasa.Text = porciento.ToString();
            long opcional = (long)Math.Round(ingreso * porciento / 100m, MidpointRounding.AwayFromZero);
            contribucion.Text = c.FormatNumeroComayCent(opcional.ToString(), 8);
            long resultado = opcional - c.tranformacadealong(credito.Text);
            if (resultado < 0) resultado = 0;
            neta.Text = c.FormatNumeroComayCent(resultado.ToString(), 8);
            return elige ? resultado : 0;
        }

        private void suma()
        {
            try
            {
                // Without the optional computation line 2 is the return's own total; under it
                // each spouse brings the other income the CO schedule gave them.
                long otros = UsarCO ? c.tranformacadealong(ingresoCOparaAnejoX) : linea2;
                salida1c = columna(textBox1, textBox2, textBox3, textBox4, textBox5, textBox6, textBox7, otros, checkBox1.Checked);
                salida2cy = 0;
                if (ColumnaConyuge())
                {
                    salida2cy = columna(textBox8, textBox9, textBox10, textBox11, textBox12, textBox13, textBox14,
                        c.tranformacadealong(ingresoCOparaAnejoXyuge), checkBox2.Checked);
                }
            }
            catch (Exception ex)
            {
                c.trampa(1, ex.Message);
            }
        }

        /// <summary>
        /// Saves the lines and choices. As on the return, nothing is written once it is e-filed
        /// (EfileConfirmado other than 0).
        /// </summary>
        public void guarda()
        {
            if (EfileConfirmado != 0) return;
            try
            {
                string[] registro = new string[lineas.Length + 2];
                Anejoscomun.toma(lineas).CopyTo(registro, 0);
                registro[15] = checkBox1.Checked ? "1" : "0";
                registro[16] = checkBox2.Checked ? "1" : "0";
                c.GuardadatabinI(registro, Clientid + Registro, Servidor);
            }
            catch (Exception ex)
            {
                c.trampa(1, ex.Message);
            }
        }

        private void linea_Leave(object sender, EventArgs e)
        {
            TextBox caja = (TextBox)sender;
            if (caja.Text.Trim() != "")
            {
                caja.Text = c.FormatNumeroComayCent(c.sumadecelda(caja.Text), 8);
            }
            suma();
        }

        private void opcion_CheckedChanged(object sender, EventArgs e)
        {
            suma();
        }

        private void button1_Click(object sender, EventArgs e)
        {
            Close();
        }

        private void AnejoX_FormClosing(object sender, FormClosingEventArgs e)
        {
            suma();
            guarda();
        }
    }
}
