using System;
using System.Globalization;

namespace automlib
{
    /// <summary>
    /// Dates: today's date and time in the formats the screens and the XML use, the converters
    /// ("" when a date does not convert) and the checks on typed dates and on ages.
    /// </summary>
    public class Classfechas1
    {
        private static readonly CultureInfo Inv = CultureInfo.InvariantCulture;

        private static bool Fecha(int ano, int mes, int dia, out DateTime fecha)
        {
            fecha = DateTime.MinValue;
            if (ano < 1 || ano > 9999 || mes < 1 || mes > 12 || dia < 1 || dia > DateTime.DaysInMonth(ano, mes)) return false;
            fecha = new DateTime(ano, mes, dia);
            return true;
        }

        private static int[] Partes(string texto)
        {
            string[] p = (texto ?? "").Trim().Split('-', '/', '.');
            if (p.Length != 3) return null;
            int[] n = new int[3];
            for (int i = 0; i < 3; i++)
            {
                if (!int.TryParse(p[i].Trim(), NumberStyles.None, Inv, out n[i])) return null;
            }
            return n;
        }

        /// <summary>
        /// Day-month-year ("15-06-98", also with "/" or a four-digit year) to CCYY-MM-DD. A two-digit
        /// year takes the latest century that does not pass anoReferencia.
        /// </summary>
        public string fConviertedd_mm_YYaCCYY_MM_DDE(string ddmmyy, string anoReferencia)
        {
            int[] n = Partes(ddmmyy);
            if (n == null) return "";
            int ano = n[2];
            if (ano < 100)
            {
                int referencia;
                if (!int.TryParse((anoReferencia ?? "").Trim(), NumberStyles.None, Inv, out referencia)) referencia = DateTime.Today.Year;
                ano += referencia / 100 * 100;
                if (ano > referencia) ano -= 100;
            }
            DateTime fecha;
            return Fecha(ano, n[1], n[0], out fecha) ? fecha.ToString("yyyy-MM-dd", Inv) : "";
        }

        /// <summary>Year-month-day ("2021-1-5") checked and written as CCYY-MM-DD.</summary>
        public string fechaEntraYYYY_MM_DDPAdea(string yyyymmdd)
        {
            int[] n = Partes(yyyymmdd);
            DateTime fecha;
            return n != null && n[0] >= 1000 && Fecha(n[0], n[1], n[2], out fecha) ? fecha.ToString("yyyy-MM-dd", Inv) : "";
        }

        /// <summary>Today as MM/DD/YYYY.</summary>
        public string fechahuy() { return DateTime.Now.ToString("MM/dd/yyyy", Inv); }

        public string fechahuyDD_MM_YYYY() { return DateTime.Now.ToString("dd/MM/yyyy", Inv); }

        /// <summary>Today as CCYY-MM-DD, the e-file date.</summary>
        public string fechahuyEfile() { return DateTime.Now.ToString("yyyy-MM-dd", Inv); }

        /// <summary>Now as an e-file timestamp (date, time and offset).</summary>
        public string fechahuyJUlian() { return DateTime.Now.ToString("yyyy-MM-ddTHH:mm:sszzz", Inv); }

        /// <summary>The time now, HH:MM:SS.</summary>
        public string horahuy() { return DateTime.Now.ToString("HH:mm:ss", Inv); }

        public string minutoshuy() { return DateTime.Now.ToString("mm", Inv); }

        public string Segundo() { return DateTime.Now.ToString("ss", Inv); }

        private static bool FechaMDY(string texto, out DateTime fecha)
        {
            fecha = DateTime.MinValue;
            int[] n = Partes(texto);
            return n != null && Fecha(n[2], n[0], n[1], out fecha);
        }

        /// <summary>True when fecha falls between desde and hasta, all three M/D/YYYY.</summary>
        public bool Enrangoactivo(string desde, string hasta, string fecha)
        {
            DateTime d, h, f;
            if (!FechaMDY(desde, out d) || !FechaMDY(hasta, out h) || !FechaMDY(fecha, out f)) return false;
            return f >= d && f <= h;
        }

        /// <summary>
        /// Age at December 31 of the tax year: persona 1 is the taxpayer (birth date in heading 42,
        /// 41, 40 as year, month, day), persona 2 the spouse (heading 47, 48, 49 as day, month,
        /// year). -1 when the date is missing or does not convert.
        /// </summary>
        private int Edad(string[] heading, string ano, int persona)
        {
            if (heading == null || heading.Length < 50) return -1;
            string nacimiento = persona == 2
                ? fConviertedd_mm_YYaCCYY_MM_DDE(heading[47] + "-" + heading[48] + "-" + heading[49], ano)
                : fechaEntraYYYY_MM_DDPAdea(heading[42] + "-" + heading[41] + "-" + heading[40]);
            int anoPlanilla;
            if (nacimiento == "" || !int.TryParse((ano ?? "").Trim(), NumberStyles.None, Inv, out anoPlanilla)) return -1;
            return anoPlanilla - int.Parse(nacimiento.Substring(0, 4), Inv);
        }

        /// <summary>True when the person is at least edad years old at the end of the tax year.</summary>
        public bool MAYORDEANOS(string[] heading, string ano, int persona, int edad)
        {
            return Edad(heading, ano, persona) >= edad;
        }

        /// <summary>True when the person is under 65 at the end of the tax year, or the birth date is unknown.</summary>
        public bool MENORRRDE65ANOS(string[] heading, string ano, int persona)
        {
            return Edad(heading, ano, persona) < 65;
        }

        /// <summary>A month as two digits ("3" gives "03"); "" when it is not 1 to 12.</summary>
        public string verifMes(string mes)
        {
            int m;
            if (!int.TryParse((mes ?? "").Trim(), NumberStyles.None, Inv, out m) || m < 1 || m > 12) return "";
            return m.ToString("00", Inv);
        }

        /// <summary>A day as two digits, checked against the month (29 allowed in February); "" when invalid.</summary>
        public string verifDia(string dia, string mes)
        {
            int d, m;
            if (!int.TryParse((dia ?? "").Trim(), NumberStyles.None, Inv, out d) || d < 1) return "";
            int maximo = int.TryParse((mes ?? "").Trim(), NumberStyles.None, Inv, out m) && m >= 1 && m <= 12 ? DateTime.DaysInMonth(2000, m) : 31;
            return d <= maximo ? d.ToString("00", Inv) : "";
        }

        /// <summary>A four-digit year from 1900 up to limite; "" otherwise.</summary>
        public string verifAno(string ano, string limite)
        {
            int a, l;
            string t = (ano ?? "").Trim();
            if (t.Length != 4 || !int.TryParse(t, NumberStyles.None, Inv, out a) || a < 1900) return "";
            if (int.TryParse((limite ?? "").Trim(), NumberStyles.None, Inv, out l) && a > l) return "";
            return t;
        }
    }
}
