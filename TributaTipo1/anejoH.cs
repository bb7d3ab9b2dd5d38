/*
 * Each entry lives in memory as a string array in a list, and parallel position arrays tie each
 * box and check box to a slot of that array. muestra copies the current entry onto the controls,
 * and recoge copies the controls back into it. Every step that leaves an entry or reads the totals
 * calls recoge first. cargaexp splits the flat saved record into entries at each DSP marker, and
 * guarda joins the non-blank entries back into one flat record. sumaparaexpoExp reads only the
 * entry arrays, never the controls, so it must follow recoge to see fresh input.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using automlib;

namespace TributaTipo1
{
    /// <summary>
    /// Schedule H (ANEJO H), annuities and pensions: one entry per payer, shown one at a time. The
    /// entries are kept under Clientid + Clasedata.AnejoHdatos in the layout Garmebex's AnejoH
    /// writer reads ("h" entries): each entry is 171 values starting with DSP, the fields at that
    /// writer's offsets, the selection flag (77) "1". The totals of part II lines 7, 8, 12 and 13
    /// for the contributor and the spouse (the spouse's for status "1") are plain values that stay
    /// after Close. FormLargaNueva shows it (saved when it closes) or runs cargaexp and
    /// sumaparaexpoExp.
    /// </summary>
    public partial class anejoH : Form
    {
        /// <summary>
        /// Every entry, whether new or loaded, has exactly this many slots; cargaexp copies this
        /// many values after each marker.
        /// </summary>
        private const int Largo = 171;
        private Cautom c = new Cautom();
        private Clasedata dt = new Clasedata();
        /// <summary>
        /// Never left empty: the constructor, cargaexp and button5 each add a blank entry when none
        /// remains, so entradas[actual] is always valid.
        /// </summary>
        private List<string[]> entradas = new List<string[]>();
        private int actual;
        private TextBox[] textos;
        private int[] posiciontextos = { 150, 12, 19, 44, 103, 102, 101, 104, 105, 106, 107, 108, 109, 110, 111, 112, 113, 114, 115, 116, 117, 118 };
        private CheckBox[] marcas;
        /// <summary>
        /// Parallel to marcas: checkBox2 maps to slot 65, checkBox9 to 155, each stored as "1" or
        /// "0".
        /// </summary>
        private int[] posicionmarcas = { 65, 157, 158, 169, 170, 153, 154, 155 };

        public string estadopersonalfinalano { get; set; } = "";
        public string[] Heading { get; set; }
        public bool datasalidasyactivado { get; set; }
        public string Ano { get; set; } = "";
        public string Clientid { get; set; } = "";
        public string lineaquellama { get; set; } = "";
        public bool formalarga { get; set; }
        public string Diaplanilla { get; set; } = "";
        public string Servidor { get; set; } = "";
        public bool soydiag { get; set; }
        /// <summary>Saved only while 0 (not filed), as the return itself.</summary>
        public int EfileConfirmado { get; set; }

        /// <summary>True when an entry carries a 480.7C control number.</summary>
        public bool inf487creoHAnual { get; private set; }
        /// <summary>Part II line 7 (received in the year), for the work credit.</summary>
        public Int64 anualsumalínea7PartIIAnejoHCréditoporTrabajo { get; private set; }
        public Int64 anualsumalínea7PartIIAnejoHCréditoporTrabajoY { get; private set; }
        /// <summary>Part II line 8, the exempt amount.</summary>
        public Int64 Cantydaexentap2l8 { get; private set; }
        public Int64 Cantydaexentap2l8Conyuge { get; private set; }
        /// <summary>Part II line 12.</summary>
        public Int64 ParaCoAnejoHIndividuoParteIIlínea12Contrib { get; private set; }
        public Int64 ParaCoAnejoHIndividuoParteIIlínea12Conyuge { get; private set; }
        /// <summary>Part II line 13, the pension income carried to the return.</summary>
        public Int64 Ingresopension { get; private set; }
        public Int64 IngresopensuionYu { get; private set; }
        /// <summary>Line 13 of every entry that counts.</summary>
        public Int64 sumadetodoslosanejosaexpotrtar { get; private set; }

        public anejoH()
        {
            InitializeComponent();
            textos = new[] { textBox1, textBox2, textBox3, textBox4, textBox5, textBox6, textBox7, textBox8, textBox9, textBox10, textBox11,
                textBox12, textBox13, textBox14, textBox15, textBox16, textBox17, textBox18, textBox19, textBox20, textBox21, textBox22 };
            marcas = new[] { checkBox2, checkBox3, checkBox4, checkBox5, checkBox6, checkBox7, checkBox8, checkBox9 };
            // Gives muestra(0) an entry to show before cargaexp runs on Load.
            entradas.Add(nueva());
            muestra(0);
        }

        private string[] nueva()
        {
            string[] entrada = new string[Largo];
            // Filling with "" instead of null lets enblanco and the totals read any slot.
            for (int i = 0; i < Largo; i++) entrada[i] = "";
            entrada[0] = dt.DSP;
            entrada[74] = "1";
            entrada[77] = "1";
            return entrada;
        }

        /// <summary>Loads the saved entries.</summary>
        public void cargaexp()
        {
            try
            {
                entradas.Clear();
                string[] datos = c.BinRecordLectorI(Clientid + dt.AnejoHdatos, Servidor);
                if (datos != null)
                {
                    // The loop condition skips a marker with fewer than Largo values after it.
                    // After a match, i += Largo - 1 plus the loop's ++ lands on the next entry's
                    // start. For example, 342 values with markers at 0 and 171 give two entries.
                    for (int i = 0; i + Largo <= datos.Length; i++)
                    {
                        if (datos[i] != dt.DSP) continue;
                        string[] entrada = new string[Largo];
                        Array.Copy(datos, i, entrada, 0, Largo);
                        entradas.Add(entrada);
                        i += Largo - 1;
                    }
                }
                // Keeps one blank entry so muestra and recoge have an entry to work on.
                if (entradas.Count == 0) entradas.Add(nueva());
                label1.Text = Anejoscomun.nombre(Heading);
                muestra(0);
            }
            catch (Exception ex)
            {
                c.trampa(1, ex.Message);
            }
        }

        /// <summary>
        /// Only the text slots are checked, so an entry with just check boxes set counts as blank:
        /// it is neither summed nor saved.
        /// </summary>
        private bool enblanco(string[] entrada)
        {
            foreach (int p in posiciontextos)
            {
                if (!string.IsNullOrWhiteSpace(entrada[p])) return false;
            }
            return true;
        }

        /// <summary>
        /// The totals by recipient (74: "2" the spouse), the spouse's only for status "1"; blank
        /// entries do not count.
        /// </summary>
        public void sumaparaexpoExp()
        {
            try
            {
                // Index 0 collects the contributor's entries and index 1 the spouse's.
                long[] l7 = new long[2], l8 = new long[2], l12 = new long[2], l13 = new long[2];
                bool control = false;
                foreach (string[] e in entradas)
                {
                    if (enblanco(e)) continue;
                    int k = e[74] == "2" ? 1 : 0;
                    // With status "2", for example, an entry whose slot 74 is "2" adds nothing to
                    // any total.
                    if (k == 1 && estadopersonalfinalano != "1") continue;
                    l7[k] += c.tranformacadealong(e[112]);
                    l8[k] += c.tranformacadealong(e[113]);
                    l12[k] += c.tranformacadealong(e[117]);
                    l13[k] += c.tranformacadealong(e[118]);
                    // Slot 19 is textBox3's slot, so any text there sets inf487creoHAnual.
                    if (!string.IsNullOrWhiteSpace(e[19])) control = true;
                }
                anualsumalínea7PartIIAnejoHCréditoporTrabajo = l7[0];
                anualsumalínea7PartIIAnejoHCréditoporTrabajoY = l7[1];
                Cantydaexentap2l8 = l8[0];
                Cantydaexentap2l8Conyuge = l8[1];
                ParaCoAnejoHIndividuoParteIIlínea12Contrib = l12[0];
                ParaCoAnejoHIndividuoParteIIlínea12Conyuge = l12[1];
                Ingresopension = l13[0];
                IngresopensuionYu = l13[1];
                sumadetodoslosanejosaexpotrtar = l13[0] + l13[1];
                inf487creoHAnual = control;
                label25.Text = "TOTALES LÍNEAS 7, 8, 12 Y 13   CONTRIBUYENTE: " + l7[0] + ", " + l8[0] + ", " + l12[0] + ", " + l13[0]
                    + "   CÓNYUGE: " + l7[1] + ", " + l8[1] + ", " + l12[1] + ", " + l13[1];
            }
            catch (Exception ex)
            {
                c.trampa(1, ex.Message);
            }
        }

        /// <summary>Saves the entries that are not blank.</summary>
        private void guarda()
        {
            try
            {
                // Returns before building the record, so a filed return's saved data stays
                // untouched.
                if (EfileConfirmado != 0) return;
                List<string> datos = new List<string>();
                foreach (string[] e in entradas)
                {
                    // Entries are written back to back, each starting with its DSP marker, which
                    // is the layout cargaexp splits.
                    if (!enblanco(e)) datos.AddRange(e);
                }
                c.GuardadatabinI(datos.ToArray(), Clientid + dt.AnejoHdatos, Servidor);
            }
            catch (Exception ex)
            {
                c.trampa(1, ex.Message);
            }
        }

        /// <summary>Copies the boxes into the entry on screen.</summary>
        private void recoge()
        {
            // The array in the list is changed in place, so no reassignment is needed.
            string[] e = entradas[actual];
            for (int i = 0; i < textos.Length; i++) e[posiciontextos[i]] = textos[i].Text;
            for (int i = 0; i < marcas.Length; i++) e[posicionmarcas[i]] = marcas[i].Checked ? "1" : "0";
            // checkBox1 decides the recipient: "2" is the spouse and "1" is the contributor.
            e[74] = checkBox1.Checked ? "2" : "1";
        }

        private void muestra(int i)
        {
            // Clamping keeps the previous and next buttons in place at either end. For example,
            // with 3 entries, muestra(3) shows index 2.
            actual = Math.Max(0, Math.Min(i, entradas.Count - 1));
            string[] e = entradas[actual];
            for (int k = 0; k < textos.Length; k++) textos[k].Text = e[posiciontextos[k]] ?? "";
            for (int k = 0; k < marcas.Length; k++) marcas[k].Checked = e[posicionmarcas[k]] == "1";
            checkBox1.Checked = e[74] == "2";
            label2.Text = "ENTRADA " + (actual + 1) + " DE " + entradas.Count;
        }

        private void anejoH_Load(object sender, EventArgs e)
        {
            // cargaexp replaces the constructor's blank entry with the saved ones.
            Text = "ANEJO H " + Ano;
            cargaexp();
            sumaparaexpoExp();
        }

        private void anejoH_FormClosing(object sender, FormClosingEventArgs e)
        {
            // Collecting first makes the totals and the saved record include what is on screen.
            recoge();
            sumaparaexpoExp();
            guarda();
        }

        private void linea_Leave(object sender, EventArgs e)
        {
            recoge();
            sumaparaexpoExp();
        }

        private void button2_Click(object sender, EventArgs e)
        {
            // Collecting before moving keeps the edits made to the entry being left.
            recoge();
            muestra(actual - 1);
        }

        private void button3_Click(object sender, EventArgs e)
        {
            recoge();
            muestra(actual + 1);
        }

        private void button4_Click(object sender, EventArgs e)
        {
            recoge();
            entradas.Add(nueva());
            muestra(entradas.Count - 1);
        }

        private void button5_Click(object sender, EventArgs e)
        {
            // No recoge here, since the entry on screen is being dropped. The entry that slides
            // into the same index is shown next, or the new last one if the last was removed.
            entradas.RemoveAt(actual);
            if (entradas.Count == 0) entradas.Add(nueva());
            muestra(actual);
            sumaparaexpoExp();
        }

        private void button1_Click(object sender, EventArgs e)
        {
            Close();
        }
    }
}
