/*
 * A form that lists one client's dependents and counts them by category. carga reads the stored
 * record, a flat string array in which each dependent takes Campos entries beginning with the
 * dt.DSP marker, and fills the grid from it. cuantosdepsonPorCat rebuilds every count from the
 * grid on load, after each cell edit and on closing. guarda writes the grid back in the layout
 * carga reads, so the two must keep the same field order. Closing commits the open edit, recounts,
 * then saves.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Windows.Forms;

namespace automlib
{
    /// <summary>
    /// The client's dependents, one row each, kept under Clientid + "Dependientes" (each entry
    /// starts at a DSP marker: name, last names, social security, birth date MM/DD/YYYY,
    /// relationship, shared custody "1", student "1"). cuantosdepsonPorCat counts them by category
    /// for the return: not shared and shared, those under 17 in each group (age at December 31 of
    /// Ano), and creditotRABAJO, the dependents that count for the work credit: 18 or younger, or
    /// a student of 25 or younger.
    /// </summary>
    public partial class dependietes : Form
    {
        private const string Registro = "Dependientes";
        /// <summary>
        /// Width of one stored entry, the marker plus seven values; carga and guarda both depend on
        /// it.
        /// </summary>
        private const int Campos = 8;
        private const int EdadMenores = 17;
        private const int EdadCreditoTrabajo = 18;
        private const int EdadEstudiante = 25;
        private readonly Cautom c = new Cautom();
        private readonly Clasedata dt = new Clasedata();

        public string[] Heading;
        public string Ano = "";
        public string Servidor = "";
        public string Clientid = "";
        /// <summary>
        /// Any nonzero value makes guarda return without writing.
        /// </summary>
        public int EfileConfirmado;
        public string estadopersonalfinalano = "";
        public bool SoydependienteTru;
        public bool formalarga;
        public bool soydiag;
        public bool Ciudadano;
        public bool Residente;
        /// <summary>Dependents not in shared custody.</summary>
        public int NoCompartido { get; set; }
        /// <summary>Dependents in shared custody.</summary>
        public int Compartido { get; set; }
        public int Cantidadmenoresde17Nde { get; set; }
        public int Cantidadmenoresde17NdeCompartido { get; set; }
        /// <summary>Dependents that count for the work credit.</summary>
        public long creditotRABAJO { get; set; }

        public dependietes()
        {
            InitializeComponent();
        }

        /// <summary>Loads the saved dependents into the list.</summary>
        public void carga()
        {
            try
            {
                // Cleared first so that calling carga again does not duplicate rows.
                dataGridView1.Rows.Clear();
                label2.Text = Lineasforma.Nombre(Heading, false);
                string[] datos = c.BinRecordLectorI(Clientid + Registro, Servidor);
                if (datos == null) return;
                // An entry is read only when the marker and all seven values after it fit, so a
                // cut-off last entry is dropped. For example, with 17 values and markers at 0 and
                // 8, rows are read at 0 and 8, and at 16 the test 16+8 <= 17 fails.
                for (int i = 0; i + Campos <= datos.Length; i++)
                {
                    // Values that are not the marker are stepped over one at a time until the next
                    // marker.
                    if (datos[i] != dt.DSP) continue;
                    // Columns 5 and 6 are checkboxes, and only a stored "1" checks them.
                    dataGridView1.Rows.Add(datos[i + 1], datos[i + 2], datos[i + 3], datos[i + 4], datos[i + 5], datos[i + 6] == "1", datos[i + 7] == "1");
                    // Together with the loop's i++, this moves i exactly Campos places, onto the
                    // next expected marker.
                    i += Campos - 1;
                }
            }
            catch (Exception ex) { c.trampa(1, ex.Message); }
        }

        /// <summary>Counts the listed dependents by category into the outputs and Part II.</summary>
        public void cuantosdepsonPorCat()
        {
            try
            {
                int ano;
                // If Ano is not a number, the previous calendar year is used.
                if (!int.TryParse(Ano, out ano)) ano = DateTime.Today.Year - 1;
                // The totals are reset because this runs many times and must not add onto the last
                // run.
                NoCompartido = 0;
                Compartido = 0;
                Cantidadmenoresde17Nde = 0;
                Cantidadmenoresde17NdeCompartido = 0;
                creditotRABAJO = 0;
                foreach (DataGridViewRow fila in dataGridView1.Rows)
                {
                    // A row with blank name, last names and social security is skipped, the same
                    // test guarda uses, so the counts match the rows that get saved.
                    if (fila.IsNewRow || Texto(fila, 0) + Texto(fila, 1) + Texto(fila, 2) == "") continue;
                    bool compartido = Marca(fila, 5);
                    int edad = Edad(Texto(fila, 3), ano);
                    // An unreadable birth date gives -1, so it is never counted as a minor, though
                    // it still counts as shared or not shared.
                    bool menor = edad >= 0 && edad < EdadMenores;
                    if (compartido)
                    {
                        Compartido++;
                        if (menor) Cantidadmenoresde17NdeCompartido++;
                    }
                    else
                    {
                        NoCompartido++;
                        if (menor) Cantidadmenoresde17Nde++;
                    }
                    // Born in 2003 with ano 2021 gives age 18, which counts. Born in 2000 gives
                    // 21, which counts only if the student box is checked. Age 26 or more, or an
                    // unreadable date, never counts.
                    if (edad >= 0 && (edad <= EdadCreditoTrabajo || (Marca(fila, 6) && edad <= EdadEstudiante))) creditotRABAJO++;
                }
                textBox1.Text = NoCompartido.ToString();
                textBox2.Text = Compartido.ToString();
                textBox3.Text = Cantidadmenoresde17Nde.ToString();
                textBox4.Text = Cantidadmenoresde17NdeCompartido.ToString();
                textBox5.Text = creditotRABAJO.ToString();
            }
            catch (Exception ex) { c.trampa(1, ex.Message); }
        }

        /// <summary>With true, Part II (the summary by category) is hidden.</summary>
        public void apagasegundaparte(bool apagar)
        {
            groupBox2.Visible = !apagar;
        }

        private void guarda()
        {
            try
            {
                if (EfileConfirmado != 0) return;
                List<string> datos = new List<string>();
                foreach (DataGridViewRow fila in dataGridView1.Rows)
                {
                    if (fila.IsNewRow || Texto(fila, 0) + Texto(fila, 1) + Texto(fila, 2) == "") continue;
                    // The same order carga reads. An unchecked box is stored as "", which carga
                    // turns back into unchecked.
                    datos.AddRange(new[] { dt.DSP, Texto(fila, 0), Texto(fila, 1), Texto(fila, 2), Texto(fila, 3), Texto(fila, 4), Marca(fila, 5) ? "1" : "", Marca(fila, 6) ? "1" : "" });
                }
                // With no valid rows, an empty array is still written.
                c.GuardadatabinI(datos.ToArray(), Clientid + Registro, Servidor);
            }
            catch (Exception ex) { c.trampa(1, ex.Message); }
        }

        private static string Texto(DataGridViewRow fila, int columna)
        {
            object v = fila.Cells[columna].Value;
            // Trimmed so that a cell holding only spaces counts as blank.
            return v == null ? "" : v.ToString().Trim();
        }

        private static bool Marca(DataGridViewRow fila, int columna)
        {
            object v = fila.Cells[columna].Value;
            // Only a real boolean true counts. Null or any other value is false.
            return v is bool && (bool)v;
        }

        /// <summary>Age at December 31 of ano from a MM/DD/YYYY birth date; -1 when it is not a date.</summary>
        private static int Edad(string nacimiento, int ano)
        {
            DateTime fecha;
            string[] formatos = { "M/d/yyyy", "MM/dd/yyyy", "M-d-yyyy", "MMddyyyy" };
            if (!DateTime.TryParseExact(nacimiento, formatos, CultureInfo.InvariantCulture, DateTimeStyles.None, out fecha)) return -1;
            // Only the years are subtracted, so the day of birth never matters. For example,
            // 12/31/2004 with ano 2021 gives 17. A birth year after ano gives a negative age,
            // which the >= 0 checks treat like an unreadable date.
            return ano - fecha.Year;
        }

        private void dataGridView1_CellEndEdit(object sender, DataGridViewCellEventArgs e)
        {
            try
            {
                // A negative row index means the edit was not in a data row.
                if (e.RowIndex < 0) return;
                DataGridViewCell celda = dataGridView1.Rows[e.RowIndex].Cells[e.ColumnIndex];
                // Column 2 holds the social security number. It is reformatted and passed through
                // listaldedependientes, and the cell keeps whatever string comes back.
                if (e.ColumnIndex == 2 && celda.Value != null)
                {
                    string seguro = c.formatear_seguro_sexsual(celda.Value.ToString(), 1);
                    celda.Value = c.listaldedependientes(seguro, Heading, Clientid, Servidor, true);
                }
                cuantosdepsonPorCat();
            }
            catch (Exception ex) { c.trampa(1, ex.Message); }
        }

        private void dependietes_Load(object sender, EventArgs e)
        {
            // Loading has to come first, because the count reads the grid.
            carga();
            cuantosdepsonPorCat();
        }

        private void dependietes_FormClosing(object sender, FormClosingEventArgs e)
        {
            // Commits an edit still in progress, so the count and the save include it.
            dataGridView1.EndEdit();
            cuantosdepsonPorCat();
            guarda();
        }

        private void button1_Click(object sender, EventArgs e)
        {
            Close();
        }
    }
}
