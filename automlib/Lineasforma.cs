using System;
using System.Windows.Forms;

namespace automlib
{
    /// <summary>
    /// Helpers shared by the schedule forms made of lines of text boxes: the lines are put into
    /// and taken out of a record in order, summed, and an amount typed in a line is tidied.
    /// </summary>
    internal static class Lineasforma
    {
        /// <summary>
        /// Fills the boxes of every group, in order, from datos; boxes past the end of datos (or
        /// all of them when datos is null) are left empty.
        /// </summary>
        public static void Pon(string[] datos, params TextBox[][] grupos)
        {
            int i = 0;
            foreach (TextBox[] grupo in grupos)
            {
                foreach (TextBox caja in grupo)
                {
                    caja.Text = datos != null && i < datos.Length ? datos[i] : "";
                    i++;
                }
            }
        }

        /// <summary>The text of every box of every group, in the order Pon reads them.</summary>
        public static string[] Toma(params TextBox[][] grupos)
        {
            int n = 0;
            foreach (TextBox[] grupo in grupos) n += grupo.Length;
            string[] datos = new string[n];
            int i = 0;
            foreach (TextBox[] grupo in grupos)
            {
                foreach (TextBox caja in grupo) datos[i++] = caja.Text;
            }
            return datos;
        }

        /// <summary>The sum of the amounts in the boxes (whole dollars).</summary>
        public static long Suma(Cautom c, TextBox[] cajas)
        {
            long total = 0;
            foreach (TextBox caja in cajas) total += c.tranformacadealong(caja.Text);
            return total;
        }

        /// <summary>
        /// An amount typed in a line: a sum such as "100+50" becomes its total, and a number gets
        /// its thousands commas; an empty line stays empty.
        /// </summary>
        public static void Arregla(Cautom c, TextBox caja)
        {
            if (caja.Text.Trim() == "") return;
            caja.Text = c.FormatNumeroComayCent(c.sumadecelda(caja.Text), 8);
        }

        /// <summary>
        /// The filer's name from the client header (entries 24, 23, 22 and 29), or the spouse's
        /// (43, 59, 44 and 45) when conyuge is set; "" when the header is missing or short.
        /// </summary>
        public static string Nombre(string[] heading, bool conyuge)
        {
            int[] partes = conyuge ? new[] { 43, 59, 44, 45 } : new[] { 24, 23, 22, 29 };
            string nombre = "";
            foreach (int p in partes)
            {
                if (heading == null || heading.Length <= p) return "";
                nombre += (heading[p] ?? "").Trim() + " ";
            }
            return nombre.Trim();
        }
    }
}
