using System;
using System.Windows.Forms;

namespace automlib
{
    /// <summary>
    /// Schedule T: the addition to tax for not paying enough estimated tax. Uno is the return's
    /// tax and Dos its payments and credits; the prior year's tax is entered here and kept under
    /// Clientid + "AnejoT". textBox70 holds the addition, which the return reads after carga() or
    /// after the dialog.
    /// </summary>
    public partial class Anejot : Form
    {
        private const string Registro = "AnejoT";
        /// <summary>No addition when the unpaid tax (line 3) is below this amount.</summary>
        private const long MinimoNoPagado = 1000;
        /// <summary>Annual interest rate charged on each unpaid installment.</summary>
        private const double TasaAnual = 0.10;
        private readonly Cautom c = new Cautom();

        public int EfileConfirmado;
        /// <summary>Whether the return qualifies for schedule T; without it the addition is 0.</summary>
        public bool cualificalarga;
        public string Ano = "";
        public string Uno = "";
        public string Dos = "";
        public string Clientid = "";
        public string Servidor = "";

        public Anejot()
        {
            InitializeComponent();
        }

        /// <summary>Loads the prior year's tax and computes the schedule, so textBox70 is ready.</summary>
        public void carga()
        {
            try
            {
                string[] datos = c.BinRecordLectorI(Clientid + Registro, Servidor);
                textBox5.Text = datos != null && datos.Length > 0 ? datos[0] : "";
                suma();
            }
            catch (Exception ex) { c.trampa(1, ex.Message); }
        }

        /// <summary>
        /// Line 3 is the tax not paid; the required payment is 90% of the tax, or the prior year's
        /// tax when that is smaller and was entered. The shortfall against the payments is due in
        /// four equal installments (April 15, June 15 and September 15 of the year and January 15
        /// of the next), each charged the annual rate up to April 15 of the next year.
        /// Example: a shortfall of 4,000 for 2021 gives 100 x 10% x (365 + 304 + 212 + 90) / 365 = 266.
        /// </summary>
        private void suma()
        {
            try
            {
                long uno = c.tranformacadealong(Uno);
                long dos = c.tranformacadealong(Dos);
                long noPagado = uno - dos;
                long noventa = (long)Math.Round(uno * 0.9, MidpointRounding.AwayFromZero);
                long anterior = c.tranformacadealong(textBox5.Text);
                long requerido = anterior > 0 ? Math.Min(noventa, anterior) : noventa;
                long insuficiencia = Math.Max(0, requerido - dos);
                long adicion = 0;
                if (cualificalarga && noPagado >= MinimoNoPagado && insuficiencia > 0)
                {
                    int ano;
                    if (!int.TryParse(Ano, out ano) || ano < 1900) ano = DateTime.Today.Year - 1;
                    DateTime fin = new DateTime(ano + 1, 4, 15);
                    DateTime[] plazos = { new DateTime(ano, 4, 15), new DateTime(ano, 6, 15), new DateTime(ano, 9, 15), new DateTime(ano + 1, 1, 15) };
                    double total = 0;
                    foreach (DateTime plazo in plazos)
                    {
                        total += insuficiencia / 4.0 * TasaAnual * (fin - plazo).TotalDays / 365.0;
                    }
                    adicion = (long)Math.Round(total, MidpointRounding.AwayFromZero);
                }
                checkBox1.Checked = cualificalarga;
                textBox1.Text = c.FormatNumeroComayCent(uno.ToString(), 8);
                textBox2.Text = c.FormatNumeroComayCent(dos.ToString(), 8);
                textBox3.Text = c.FormatNumeroComayCent(noPagado.ToString(), 8);
                textBox4.Text = c.FormatNumeroComayCent(noventa.ToString(), 8);
                textBox6.Text = c.FormatNumeroComayCent(requerido.ToString(), 8);
                textBox7.Text = c.FormatNumeroComayCent(insuficiencia.ToString(), 8);
                textBox70.Text = c.FormatNumeroComayCent(adicion.ToString(), 8);
            }
            catch (Exception ex) { c.trampa(1, ex.Message); }
        }

        private void Anejot_Load(object sender, EventArgs e)
        {
            carga();
        }

        private void Anejot_FormClosing(object sender, FormClosingEventArgs e)
        {
            try
            {
                suma();
                if (EfileConfirmado == 0) c.GuardadatabinI(new[] { textBox5.Text }, Clientid + Registro, Servidor);
            }
            catch (Exception ex) { c.trampa(1, ex.Message); }
        }

        private void cantidad_Validated(object sender, EventArgs e)
        {
            Lineasforma.Arregla(c, (TextBox)sender);
            suma();
        }

        private void button1_Click(object sender, EventArgs e)
        {
            Close();
        }
    }
}
