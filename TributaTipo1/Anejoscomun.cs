using System;
using System.Windows.Forms;

namespace TributaTipo1
{
    /// <summary>
    /// What the schedule forms of this project share: a form's entry lines to and from its record
    /// (a check box as "1" or "0"), the filer's name for the title, and the tax tables of the
    /// income-tax code for years after 2018 that the CO, 2668 and O computations use (regular tax,
    /// Sec. 1021.01(a); alternate basic tax, Sec. 1021.02).
    /// </summary>
    internal static class Anejoscomun
    {
        /// <summary>Puts a record's values into the lines in order; a missing value leaves the line empty.</summary>
        public static void pon(Control[] lineas, string[] datos)
        {
            for (int i = 0; i < lineas.Length; i++)
            {
                string valor = datos != null && i < datos.Length ? datos[i] ?? "" : "";
                CheckBox marca = lineas[i] as CheckBox;
                if (marca != null) marca.Checked = valor == "1";
                else lineas[i].Text = valor;
            }
        }

        /// <summary>The lines' values in order, for the record.</summary>
        public static string[] toma(Control[] lineas)
        {
            string[] datos = new string[lineas.Length];
            for (int i = 0; i < lineas.Length; i++)
            {
                CheckBox marca = lineas[i] as CheckBox;
                datos[i] = marca != null ? (marca.Checked ? "1" : "0") : lineas[i].Text;
            }
            return datos;
        }

        /// <summary>The contributor's name from the client header (first name, initial, last names).</summary>
        public static string nombre(string[] heading)
        {
            if (heading == null || heading.Length < 30) return "";
            return (heading[24] + " " + heading[23] + " " + heading[22] + " " + heading[29]).Trim();
        }

        /// <summary>
        /// Regular tax on net taxable income: nothing up to 9,000; 7% over 9,000; 1,120 + 14% over
        /// 25,000; 3,430 + 25% over 41,500; 8,430 + 33% over 61,500.
        /// </summary>
        public static long contribucionregular(long neto)
        {
            decimal n = neto;
            decimal contribucion = 0;
            if (n > 61500) contribucion = 8430 + (n - 61500) * 0.33m;
            else if (n > 41500) contribucion = 3430 + (n - 41500) * 0.25m;
            else if (n > 25000) contribucion = 1120 + (n - 25000) * 0.14m;
            else if (n > 9000) contribucion = (n - 9000) * 0.07m;
            return (long)Math.Round(contribucion, MidpointRounding.AwayFromZero);
        }

        /// <summary>
        /// Alternate basic tax: one rate on the whole net income subject to it, nothing up to 25,000;
        /// 1% up to 50,000; 3% up to 75,000; 5% up to 150,000; 10% up to 250,000; 24% above.
        /// </summary>
        public static long contribucionbasicaalterna(long neto)
        {
            decimal tasa = 0;
            if (neto > 250000) tasa = 0.24m;
            else if (neto > 150000) tasa = 0.10m;
            else if (neto > 75000) tasa = 0.05m;
            else if (neto > 50000) tasa = 0.03m;
            else if (neto > 25000) tasa = 0.01m;
            return (long)Math.Round(neto * tasa, MidpointRounding.AwayFromZero);
        }
    }
}
