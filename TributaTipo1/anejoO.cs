using System;
using System.Windows.Forms;
using automlib;

namespace TributaTipo1
{
    /// <summary>
    /// Schedule O (ANEJO O), the alternate basic tax (CBA): the net income subject to it (line 1
    /// and the return's other income, the J to N schedules and the IE exempt income, less the
    /// deductions), its tax, and the excess over the regular tax and gradual adjustment
    /// (exportarco1). When the regular tax is the larger, the CBA credit carried from earlier years
    /// may be claimed up to the difference: the contributor's, and both spouses' for status "1".
    /// Lines kept under Clientid + "Anejo_O"; FormLargaNueva shows it, or runs carga, suma and
    /// sumaparaexpo without showing it (nothing saved).
    /// </summary>
    public partial class anejoO : Form
    {
        private const string Registro = "Anejo_O";
        private Cautom c = new Cautom();

        public string Ano { get; set; } = "";
        public bool UsarCO { get; set; }
        /// <summary>Saved only while 0 (not filed), as the return itself.</summary>
        public int EfileConfirmado { get; set; }
        public string[] Heading { get; set; }
        public string lineaquellama { get; set; } = "";
        public string Clientid { get; set; } = "";
        /// <summary>Income of schedules J, K, L, M and N (line 3).</summary>
        public string ingresocbaJ { get; set; }
        public string ingresocbak { get; set; }
        public string DeducionesL { get; set; }
        public string DeducionesM { get; set; }
        public string DeducionesN { get; set; }
        public bool Medicoa142017Cont { get; set; }
        public bool Medicoa142017Yuge { get; set; }
        public string estadopersonalfinalano { get; set; } = "";
        /// <summary>The regular tax (line 10).</summary>
        public string contribuciones { get; set; }
        /// <summary>Credit for taxes paid to the United States (line 8).</summary>
        public string CreditContrybEstadosUnidos { get; set; }
        /// <summary>Schedule IE's exempt income subject to the CBA (line 4; the spouse's for status "1").</summary>
        public string totalcontribbasicaaltIEcontry { get; set; }
        public string totalcontribbasicaaltIEconyu { get; set; }
        /// <summary>The return's other income (line 2).</summary>
        public string Otrosingresos { get; set; }
        /// <summary>The return's deductions (line 5).</summary>
        public string Deduciones { get; set; }
        /// <summary>Schedule P's gradual adjustment (line 11).</summary>
        public string Ajustegradual { get; set; }
        public bool soydiag { get; set; }
        public string Servidor { get; set; } = "";
        public bool SoyAutomatico { get; set; }

        /// <summary>Line 12, the CBA in excess of the regular tax.</summary>
        public string exportarco1 { get; private set; } = "";
        /// <summary>Line 15, the contributor's claimable credit from earlier years.</summary>
        public long Creditocontribreclamableconanoant { get; private set; }
        /// <summary>Line 16, both spouses' claimable credit.</summary>
        public long CreditocontribreclamableconanoantAmbos { get; private set; }

        public anejoO()
        {
            InitializeComponent();
        }

        private Control[] Lineas
        {
            get { return new Control[] { textBox1, textBox2, textBox3, textBox4, textBox5, textBox6, textBox7, textBox8, textBox9, textBox10, textBox11, textBox12, textBox13, textBox14, textBox15, textBox16 }; }
        }

        private long valor(TextBox linea)
        {
            return c.tranformacadealong(linea.Text);
        }

        private void pon(TextBox linea, long cantidad)
        {
            linea.Text = c.FormatNumeroComayCent(cantidad.ToString(), 8);
        }

        /// <summary>Loads the saved lines, then the values the return passes in.</summary>
        public void carga()
        {
            try
            {
                Anejoscomun.pon(Lineas, c.BinRecordLectorI(Clientid + Registro, Servidor));
                if (Otrosingresos != null) pon(textBox2, c.tranformacadealong(Otrosingresos));
                if (ingresocbaJ != null || ingresocbak != null || DeducionesL != null || DeducionesM != null || DeducionesN != null)
                    pon(textBox3, c.tranformacadealong(ingresocbaJ) + c.tranformacadealong(ingresocbak) + c.tranformacadealong(DeducionesL)
                        + c.tranformacadealong(DeducionesM) + c.tranformacadealong(DeducionesN));
                if (totalcontribbasicaaltIEcontry != null || totalcontribbasicaaltIEconyu != null)
                    pon(textBox4, c.tranformacadealong(totalcontribbasicaaltIEcontry)
                        + (estadopersonalfinalano == "1" ? c.tranformacadealong(totalcontribbasicaaltIEconyu) : 0));
                if (Deduciones != null) pon(textBox5, c.tranformacadealong(Deduciones));
                if (CreditContrybEstadosUnidos != null) pon(textBox8, c.tranformacadealong(CreditContrybEstadosUnidos));
                if (contribuciones != null) pon(textBox10, c.tranformacadealong(contribuciones));
                if (Ajustegradual != null) pon(textBox11, c.tranformacadealong(Ajustegradual));
                label1.Text = Anejoscomun.nombre(Heading);
            }
            catch (Exception ex)
            {
                c.trampa(1, ex.Message);
            }
        }

        /// <summary>Lines 6, 7, 9, 12, 15 and 16.</summary>
        public void suma()
        {
            try
            {
                long neto = valor(textBox1) + valor(textBox2) + valor(textBox3) + valor(textBox4) - valor(textBox5);
                pon(textBox6, neto);
                pon(textBox7, Anejoscomun.contribucionbasicaalterna(neto));
                long alterna = Math.Max(0, valor(textBox7) - valor(textBox8));
                pon(textBox9, alterna);
                long regular = valor(textBox10) + valor(textBox11);
                pon(textBox12, Math.Max(0, alterna - regular));
                long disponible = Math.Max(0, regular - alterna);
                long arrastre = valor(textBox13);
                pon(textBox15, Math.Min(arrastre, disponible));
                if (estadopersonalfinalano == "1") arrastre += valor(textBox14);
                pon(textBox16, Math.Min(arrastre, disponible));
            }
            catch (Exception ex)
            {
                c.trampa(1, ex.Message);
            }
        }

        /// <summary>The values FormLargaNueva reads: lines 12, 15 and 16.</summary>
        public void sumaparaexpo()
        {
            exportarco1 = valor(textBox12).ToString();
            Creditocontribreclamableconanoant = valor(textBox15);
            CreditocontribreclamableconanoantAmbos = valor(textBox16);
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

        private void anejoO_Load(object sender, EventArgs e)
        {
            Text = "ANEJO O " + Ano;
            carga();
            suma();
        }

        private void anejoO_FormClosing(object sender, FormClosingEventArgs e)
        {
            suma();
            sumaparaexpo();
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
