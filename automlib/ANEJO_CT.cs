using System;
using System.Windows.Forms;

namespace automlib
{
    /// <summary>
    /// Schedule CT, the work credit. The return passes in the filer's and the spouse's income;
    /// earned income (wages, exempt work income, business income and pensions) sets the credit
    /// by the number of qualifying dependents, and other income over 10,000 denies it. The two
    /// eligibility boxes are entered here and kept under Clientid + "AnejoCT". The spouse column
    /// counts only for status "1", which also uses the joint-return reduction thresholds.
    /// Salidacreditotrab is the formatted credit.
    /// </summary>
    public partial class ANEJO_CT : Form
    {
        private const string Registro = "AnejoCT";
        /// <summary>Other (non-earned) income above this amount denies the credit.</summary>
        private const long MaximoOtrosIngresos = 10000;
        /// <summary>
        /// The 2021 credit by qualifying dependents (0, 1, 2, 3 or more): rate on earned income,
        /// maximum credit, and the earned income where the reduction starts and where the credit
        /// reaches 0, for a single filer and for a joint return (status "1"). Rows 0 and 1 and
        /// every rate and maximum follow Hacienda's 2021 announcement; the reduction range of
        /// rows 2 and 3 is to be checked against the law's table.
        /// </summary>
        private static readonly double[,] Tabla =
        {
            // tasa,  máximo, comienzo, fin,   comienzo conjunta, fin conjunta
            { 0.15,   1500,   16000,    26000, 18000,             28000 },
            { 0.3398, 3500,   18000,    31000, 22000,             35500 },
            { 0.40,   5500,   20000,    38000, 26000,             44000 },
            { 0.4483, 6500,   22000,    45000, 30000,             53000 },
        };
        private readonly Cautom c = new Cautom();

        public int EfileConfirmado;
        public string[] Heading;
        public string Clientid = "";
        public string Ano = "";
        public string Servidor = "";
        public string estadopersonalfinalano = "";
        public long ingresosumarrcreditotrab;
        public long ingresosumarrcreditotrabc;
        public long SalariosSueldospropinas;
        public long SalariosSueldospropinasyug;
        public long GananciaIndustriaoNegocioCt;
        public long GananciaIndustriaoNegocioCTY;
        public long OtrosIngresosCt;
        public long OtrosIngresosCtcon;
        public long PensionesExentasIE;
        public long PensionesExentasIECony;
        public long Ingresopension;
        public long IngresopensuionYu;
        public long CanIEparachekearajustegradualtotexensionbContry;
        public long CanIEparachekearajustegradualtotexensionbConyu;
        public long ingreexejobenes;
        public long ingreexejobenesc;
        public int Dependientes;
        /// <summary>The work credit, formatted; set by sumaparaexportar.</summary>
        public string Salidacreditotrab = "";

        public ANEJO_CT()
        {
            InitializeComponent();
        }

        /// <summary>Loads the eligibility boxes.</summary>
        public void carga()
        {
            try
            {
                string[] datos = c.BinRecordLectorI(Clientid + Registro, Servidor);
                checkBox1.Checked = datos != null && datos.Length > 0 && datos[0] == "1";
                checkBox2.Checked = datos != null && datos.Length > 1 && datos[1] == "1";
                label2.Text = Lineasforma.Nombre(Heading, false);
            }
            catch (Exception ex) { c.trampa(1, ex.Message); }
        }

        /// <summary>Fills the lines from the values passed in and computes Salidacreditotrab.</summary>
        public void sumaparaexportar()
        {
            try
            {
                long[] contribuyente = { SalariosSueldospropinas, ingresosumarrcreditotrab, ingreexejobenes, GananciaIndustriaoNegocioCt, Ingresopension, PensionesExentasIE };
                long[] conyuge = { SalariosSueldospropinasyug, ingresosumarrcreditotrabc, ingreexejobenesc, GananciaIndustriaoNegocioCTY, IngresopensuionYu, PensionesExentasIECony };
                TextBox[] cajas = { textBox1, textBox2, textBox3, textBox4, textBox5, textBox6 };
                TextBox[] cajasc = { textBox11, textBox12, textBox13, textBox14, textBox15, textBox16 };
                long ganado = 0, ganadoc = 0;
                for (int i = 0; i < cajas.Length; i++)
                {
                    cajas[i].Text = Formato(contribuyente[i]);
                    cajasc[i].Text = Formato(conyuge[i]);
                    ganado += contribuyente[i];
                    ganadoc += conyuge[i];
                }
                long otros = OtrosIngresosCt + CanIEparachekearajustegradualtotexensionbContry;
                long otrosc = OtrosIngresosCtcon + CanIEparachekearajustegradualtotexensionbConyu;
                textBox7.Text = Formato(ganado);
                textBox17.Text = Formato(ganadoc);
                textBox8.Text = Formato(OtrosIngresosCt);
                textBox18.Text = Formato(OtrosIngresosCtcon);
                textBox9.Text = Formato(CanIEparachekearajustegradualtotexensionbContry);
                textBox19.Text = Formato(CanIEparachekearajustegradualtotexensionbConyu);
                textBox10.Text = Formato(otros);
                textBox20.Text = Formato(otrosc);
                textBox21.Text = Dependientes.ToString();

                bool conjunta = estadopersonalfinalano == "1";
                if (conjunta)
                {
                    ganado += ganadoc;
                    otros += otrosc;
                }
                long tentativo = 0, reduccion = 0;
                if (ganado > 0 && otros <= MaximoOtrosIngresos && !checkBox1.Checked && !checkBox2.Checked)
                {
                    int fila = Math.Min(Math.Max(Dependientes, 0), 3);
                    double maximo = Tabla[fila, 1];
                    double comienzo = Tabla[fila, conjunta ? 4 : 2];
                    double fin = Tabla[fila, conjunta ? 5 : 3];
                    tentativo = (long)Math.Round(Math.Min(ganado * Tabla[fila, 0], maximo), MidpointRounding.AwayFromZero);
                    if (ganado > comienzo)
                    {
                        reduccion = (long)Math.Round(maximo * (ganado - comienzo) / (fin - comienzo), MidpointRounding.AwayFromZero);
                        reduccion = Math.Min(reduccion, tentativo);
                    }
                }
                textBox22.Text = Formato(ganado);
                textBox23.Text = Formato(tentativo);
                textBox24.Text = Formato(reduccion);
                textBox25.Text = Formato(tentativo - reduccion);
                Salidacreditotrab = textBox25.Text;
            }
            catch (Exception ex) { c.trampa(1, ex.Message); }
        }

        private string Formato(long cantidad)
        {
            return c.FormatNumeroComayCent(cantidad.ToString(), 8);
        }

        private void ANEJO_CT_Load(object sender, EventArgs e)
        {
            carga();
            sumaparaexportar();
        }

        private void ANEJO_CT_FormClosing(object sender, FormClosingEventArgs e)
        {
            try
            {
                sumaparaexportar();
                if (EfileConfirmado == 0)
                {
                    c.GuardadatabinI(new[] { checkBox1.Checked ? "1" : "", checkBox2.Checked ? "1" : "" }, Clientid + Registro, Servidor);
                }
            }
            catch (Exception ex) { c.trampa(1, ex.Message); }
        }

        private void cheque_CheckedChanged(object sender, EventArgs e)
        {
            sumaparaexportar();
        }

        private void button1_Click(object sender, EventArgs e)
        {
            Close();
        }
    }
}
