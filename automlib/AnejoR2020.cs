using System;
using System.Collections.Generic;
using System.Windows.Forms;

namespace automlib
{
    /// <summary>
    /// Schedule R: the filer's and the spouse's income from partnerships (K-1), conduit entities
    /// and Form 480.6F, one row per entity. The rows are kept under Clientid + dt.AnejoR1datos in
    /// the layout Garmebex's anejoR1 writer reads: every entry is a block that starts with DSP and
    /// keeps its fields at fixed offsets from it. A conduit entry ("CONDUCTO" at +239) keeps its
    /// owner at +130 and every other field 100 places further on than the rest: name +201, ID
    /// +202, control number +203, confirmation +204, net income +264 and gross income +265 (Part 4
    /// items 7 and 8). A K-1 entry has "1" at +280 and its owner at +100; a 480.6F entry has
    /// "480f" at +239 and its owner at +100 and +122. Fields of an entry this form does not show
    /// are kept as they were read. sumaparaexpo totals the net and gross income: the "A" totals
    /// take both owners (the return uses them for status "1"), the others the filer's alone.
    /// </summary>
    public partial class AnejoR2020 : Form
    {
        private const int Bloque = 400;
        private const int Conducto = 100;
        private readonly Cautom c = new Cautom();
        private readonly Clasedata dt = new Clasedata();

        public string Clientid = "";
        public string[] Heading;
        public bool UsarCO;
        public string estadopersonalfinalano = "";
        public int EfileConfirmado;
        public int TipoPlanilla;
        public string Servidor = "";
        /// <summary>The return's net income line, shown for reference.</summary>
        public string Ingresonetoformlarga = "";
        /// <summary>Net income of both owners, formatted.</summary>
        public string sumadetodoslosanejosaexpotrtarA = "";
        /// <summary>Net income of the filer (owner "1"), formatted.</summary>
        public string sumadetodoslosanejosaexpotrtarCONTRY = "";
        /// <summary>Gross income of both owners.</summary>
        public long sumadetodoslosanejosaexpotrtarBrutoA { get; set; }
        /// <summary>Gross income of the filer.</summary>
        public long sumadetodoslosanejosaexpotrtarBruto { get; set; }

        public AnejoR2020()
        {
            InitializeComponent();
        }

        /// <summary>Loads the client's schedule R entries into the list.</summary>
        public void carga()
        {
            try
            {
                dataGridView1.Rows.Clear();
                label2.Text = Lineasforma.Nombre(Heading, false);
                textBox5.Text = c.FormatNumeroComayCent(Ingresonetoformlarga, 8);
                string[] datos = c.BinRecordLectorI(Clientid + dt.AnejoR1datos, Servidor);
                if (datos == null) return;
                for (int u = 0; u + 280 < datos.Length; u++)
                {
                    if (datos[u] != dt.DSP) continue;
                    string[] b = new string[Bloque];
                    for (int i = 0; i < Bloque; i++) b[i] = u + i < datos.Length ? datos[u + i] : "";
                    // The kind is decided in the writer's order; an entry with no marker is shown
                    // as a K-1 entry.
                    string tipo = "K1";
                    if (b[239] == "CONDUCTO") tipo = "CONDUCTO";
                    if (b[280] == "1") tipo = "K1";
                    if (b[239] == "480f") tipo = "480F";
                    int d = tipo == "CONDUCTO" ? Conducto : 0;
                    string dueno = tipo == "CONDUCTO" ? b[130] : b[100];
                    int fila = dataGridView1.Rows.Add(tipo, dueno == "2" ? "2" : "1", b[201 + d], b[202 + d], b[203 + d], b[204 + d],
                        c.FormatNumeroComayCent(b[265 + d], 8), c.FormatNumeroComayCent(b[264 + d], 8));
                    dataGridView1.Rows[fila].Tag = b;
                }
            }
            catch (Exception ex) { c.trampa(1, ex.Message); }
        }

        /// <summary>Totals the entries' net and gross income by owner into the four outputs.</summary>
        public void sumaparaexpo()
        {
            try
            {
                long neto = 0, netoc = 0, bruto = 0, brutoc = 0;
                foreach (DataGridViewRow fila in dataGridView1.Rows)
                {
                    if (fila.IsNewRow) continue;
                    bool conyuge = Texto(fila, 1) == "2";
                    long n = c.tranformacadealong(Texto(fila, 7));
                    long b = c.tranformacadealong(Texto(fila, 6));
                    if (conyuge) { netoc += n; brutoc += b; } else { neto += n; bruto += b; }
                }
                textBox1.Text = c.FormatNumeroComayCent(neto.ToString(), 8);
                textBox2.Text = c.FormatNumeroComayCent(netoc.ToString(), 8);
                textBox3.Text = c.FormatNumeroComayCent(bruto.ToString(), 8);
                textBox4.Text = c.FormatNumeroComayCent(brutoc.ToString(), 8);
                sumadetodoslosanejosaexpotrtarA = c.FormatNumeroComayCent((neto + netoc).ToString(), 8);
                sumadetodoslosanejosaexpotrtarCONTRY = textBox1.Text;
                sumadetodoslosanejosaexpotrtarBrutoA = bruto + brutoc;
                sumadetodoslosanejosaexpotrtarBruto = bruto;
            }
            catch (Exception ex) { c.trampa(1, ex.Message); }
        }

        /// <summary>Writes the entries back in anejoR1's layout; nothing is written for an e-filed return.</summary>
        private void guarda()
        {
            try
            {
                if (EfileConfirmado != 0) return;
                List<string> datos = new List<string>();
                foreach (DataGridViewRow fila in dataGridView1.Rows)
                {
                    if (fila.IsNewRow || Texto(fila, 2) + Texto(fila, 3) + Texto(fila, 6) + Texto(fila, 7) == "") continue;
                    string[] b = new string[Bloque];
                    string[] leido = fila.Tag as string[];
                    for (int i = 0; i < Bloque; i++) b[i] = leido != null && i < leido.Length ? leido[i] ?? "" : "";
                    string tipo = Texto(fila, 0);
                    string dueno = Texto(fila, 1) == "2" ? "2" : "1";
                    b[0] = dt.DSP;
                    foreach (int p in new[] { 100, 122, 130, 201, 202, 203, 204, 264, 265, 301, 302, 303, 304, 364, 365 }) b[p] = "";
                    if (b[239] == "CONDUCTO" || b[239] == "480f") b[239] = "";
                    b[280] = "";
                    int d = 0;
                    if (tipo == "CONDUCTO")
                    {
                        b[239] = "CONDUCTO";
                        b[130] = dueno;
                        d = Conducto;
                    }
                    else if (tipo == "480F")
                    {
                        b[239] = "480f";
                        b[100] = dueno;
                        b[122] = dueno;
                    }
                    else
                    {
                        b[280] = "1";
                        b[100] = dueno;
                    }
                    b[201 + d] = Texto(fila, 2);
                    b[202 + d] = Texto(fila, 3);
                    b[203 + d] = Texto(fila, 4);
                    b[204 + d] = Texto(fila, 5);
                    b[264 + d] = c.tranformacadealong(Texto(fila, 7)).ToString();
                    b[265 + d] = c.tranformacadealong(Texto(fila, 6)).ToString();
                    datos.AddRange(b);
                }
                c.GuardadatabinI(datos.ToArray(), Clientid + dt.AnejoR1datos, Servidor);
            }
            catch (Exception ex) { c.trampa(1, ex.Message); }
        }

        private static string Texto(DataGridViewRow fila, int columna)
        {
            object v = fila.Cells[columna].Value;
            return v == null ? "" : v.ToString().Trim();
        }

        /// <summary>A typed kind becomes CONDUCTO, 480F or K1; an owner other than 2 becomes 1.</summary>
        private void dataGridView1_CellEndEdit(object sender, DataGridViewCellEventArgs e)
        {
            try
            {
                if (e.RowIndex < 0) return;
                DataGridViewRow fila = dataGridView1.Rows[e.RowIndex];
                string tipo = Texto(fila, 0).ToUpperInvariant();
                fila.Cells[0].Value = tipo.StartsWith("C") ? "CONDUCTO" : tipo.Contains("480") || tipo.StartsWith("F") ? "480F" : "K1";
                fila.Cells[1].Value = Texto(fila, 1) == "2" ? "2" : "1";
                if (e.ColumnIndex >= 6) fila.Cells[e.ColumnIndex].Value = c.FormatNumeroComayCent(c.sumadecelda(Texto(fila, e.ColumnIndex)), 8);
                sumaparaexpo();
            }
            catch (Exception ex) { c.trampa(1, ex.Message); }
        }

        private void AnejoR2020_Load(object sender, EventArgs e)
        {
            carga();
            sumaparaexpo();
        }

        private void AnejoR2020_FormClosing(object sender, FormClosingEventArgs e)
        {
            dataGridView1.EndEdit();
            sumaparaexpo();
            guarda();
        }

        private void button1_Click(object sender, EventArgs e)
        {
            Close();
        }
    }
}
