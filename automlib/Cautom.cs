using System;
using System.Globalization;
using System.IO;
using System.Security.Cryptography;
using System.Text;
using System.Text.RegularExpressions;
using System.Windows.Forms;

namespace automlib
{
    /// <summary>
    /// Shared tools: the client record store, number parsing and the text formatting used by the
    /// screens and the XML writers, and the error trap.
    /// </summary>
    public class Cautom
    {
        /// <summary>
        /// First line of a record saved while encripta is set; the reader recognises it by itself.
        /// </summary>
        private const string MarcaCifrado = "#cifrado1";
        private static readonly byte[] LlaveCifrado = new SHA256Managed().ComputeHash(Encoding.UTF8.GetBytes("automlib.Cautom.registros"));
        private static readonly object CandadoLog = new object();
        private static string carpetaDatos = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "datos");

        /// <summary>
        /// Sticky switch: records saved while it is set are stored encrypted.
        /// </summary>
        public bool encripta { get; set; }

        /// <summary>
        /// The default data folder, used when Servidor is "". Shared by every instance; the
        /// program's start sets it from its settings.
        /// </summary>
        public string DirecionDataI
        {
            get { return carpetaDatos; }
            set { carpetaDatos = value; }
        }

        private string Archivo(string clave, string servidor)
        {
            string carpeta = string.IsNullOrEmpty(servidor) ? carpetaDatos : Path.Combine(carpetaDatos, servidor);
            return Path.Combine(carpeta, clave + ".dat");
        }

        /// <summary>
        /// Reads the record stored under clave; null when there is none. Empty lines come back as
        /// "", and the array has as many elements as were saved.
        /// </summary>
        public string[] BinRecordLectorI(string clave, string servidor)
        {
            try
            {
                string archivo = Archivo(clave, servidor);
                if (!File.Exists(archivo)) return null;
                string texto = File.ReadAllText(archivo, Encoding.UTF8);
                if (texto.StartsWith(MarcaCifrado + "\n"))
                {
                    texto = Descifra(texto.Substring(MarcaCifrado.Length + 1).Trim());
                }
                if (texto.Length == 0) return new string[0];
                string[] lineas = texto.Replace("\r\n", "\n").Split('\n');
                // Every element ends with a line break, so the last split piece is the empty tail.
                string[] datos = new string[lineas.Length - 1];
                Array.Copy(lineas, datos, datos.Length);
                return datos;
            }
            catch (Exception ex)
            {
                trampa(1, "BinRecordLectorI " + clave + ": " + ex.Message);
                return null;
            }
        }

        /// <summary>
        /// Saves datos under clave, one element per line, a null element as an empty line. A null
        /// array leaves any stored record untouched.
        /// </summary>
        public void GuardadatabinI(string[] datos, string clave, string servidor)
        {
            if (datos == null) return;
            try
            {
                StringBuilder texto = new StringBuilder();
                foreach (string d in datos)
                {
                    texto.Append((d ?? "").Replace("\r", " ").Replace("\n", " ")).Append('\n');
                }
                string contenido = encripta ? MarcaCifrado + "\n" + Cifra(texto.ToString()) + "\n" : texto.ToString();
                string archivo = Archivo(clave, servidor);
                Directory.CreateDirectory(Path.GetDirectoryName(archivo));
                File.WriteAllText(archivo, contenido, new UTF8Encoding(false));
            }
            catch (Exception ex)
            {
                trampa(1, "GuardadatabinI " + clave + ": " + ex.Message);
            }
        }

        private static string Cifra(string texto)
        {
            using (Aes aes = Aes.Create())
            {
                aes.Key = LlaveCifrado;
                aes.GenerateIV();
                byte[] plano = Encoding.UTF8.GetBytes(texto);
                byte[] cifrado = aes.CreateEncryptor().TransformFinalBlock(plano, 0, plano.Length);
                byte[] todo = new byte[aes.IV.Length + cifrado.Length];
                aes.IV.CopyTo(todo, 0);
                cifrado.CopyTo(todo, aes.IV.Length);
                return Convert.ToBase64String(todo);
            }
        }

        private static string Descifra(string base64)
        {
            byte[] todo = Convert.FromBase64String(base64);
            using (Aes aes = Aes.Create())
            {
                aes.Key = LlaveCifrado;
                byte[] iv = new byte[16];
                Array.Copy(todo, iv, 16);
                aes.IV = iv;
                byte[] plano = aes.CreateDecryptor().TransformFinalBlock(todo, 16, todo.Length - 16);
                return Encoding.UTF8.GetString(plano);
            }
        }

        /// <summary>
        /// Reads an amount: "", null and text that is not a number give 0; thousands commas, a
        /// dollar sign and cents are accepted, and cents are rounded.
        /// </summary>
        public long tranformacadealong(string texto)
        {
            return (long)Math.Round(tranformacadeadecimal(texto), MidpointRounding.AwayFromZero);
        }

        public int tranformacadeainte(string texto)
        {
            long valor = tranformacadealong(texto);
            return valor > int.MaxValue || valor < int.MinValue ? 0 : (int)valor;
        }

        public double tranformacadeadouble(string texto)
        {
            return (double)tranformacadeadecimal(texto);
        }

        private decimal tranformacadeadecimal(string texto)
        {
            if (string.IsNullOrWhiteSpace(texto)) return 0;
            string limpio = texto.Trim().Replace(",", "").Replace("$", "").Replace(" ", "");
            decimal valor;
            return decimal.TryParse(limpio, NumberStyles.Number, CultureInfo.InvariantCulture, out valor) ? valor : 0;
        }

        private static bool EsCantidad(string texto)
        {
            return Regex.IsMatch(texto, @"^[-+]?\$?[0-9,]*\.?[0-9]+$") && Regex.IsMatch(texto, "[0-9]");
        }

        /// <summary>
        /// An amount for the XML: whole dollars with no commas; "" gives "0". Plain digits are kept
        /// as typed (control numbers keep their leading zeros) and text that is not an amount is
        /// returned trimmed.
        /// </summary>
        public string Formatint(string texto)
        {
            string t = (texto ?? "").Trim();
            if (t == "") return "0";
            if (Regex.IsMatch(t, "^[0-9]+$")) return t;
            return EsCantidad(t) ? tranformacadealong(t).ToString(CultureInfo.InvariantCulture) : t;
        }

        /// <summary>
        /// The same rule for the IRS XML, which also passes account numbers, names and PINs
        /// through it: those come back unchanged.
        /// </summary>
        public string Formatint2(string texto)
        {
            return Formatint(texto);
        }

        /// <summary>A year: four digits; a two-digit year is taken as 20yy; "" stays "".</summary>
        public string Formatintb(string texto)
        {
            string t = Regex.Replace(texto ?? "", "[^0-9]", "");
            if (t.Length == 2) return "20" + t;
            return t;
        }

        /// <summary>A number with two decimals ("12.5" gives "12.50").</summary>
        public string FormatDeci2(string texto)
        {
            return tranformacadeadecimal(texto).ToString("0.00", CultureInfo.InvariantCulture);
        }

        /// <summary>
        /// An amount for the screen: thousands commas, cents only when there are any ("1200" gives
        /// "1,200"). ancho is the most digits an amount may have; a longer amount comes back
        /// unformatted so that it is seen.
        /// </summary>
        public string FormatNumeroComayCent(string texto, int ancho)
        {
            decimal valor = tranformacadeadecimal(texto);
            if (Math.Truncate(Math.Abs(valor)).ToString(CultureInfo.InvariantCulture).Length > ancho)
                return valor.ToString(CultureInfo.InvariantCulture);
            string formato = valor == Math.Truncate(valor) ? "#,##0" : "#,##0.00";
            return valor.ToString(formato, CultureInfo.InvariantCulture);
        }

        /// <summary>An employer or social-security number: its digits only.</summary>
        public string formatsse(string texto)
        {
            return Regex.Replace(texto ?? "", "[^0-9]", "");
        }

        /// <summary>
        /// A country as its ISO 3166 three-letter code, found by its English or native name or its
        /// two- or three-letter code; text that names no country comes back in capitals.
        /// </summary>
        public string iso3contryE(string texto)
        {
            string t = (texto ?? "").Trim().ToUpperInvariant();
            if (t == "") return "";
            if (t == "ESTADOS UNIDOS" || t == "EEUU" || t == "EE.UU." || t == "US") return "USA";
            foreach (CultureInfo cultura in CultureInfo.GetCultures(CultureTypes.SpecificCultures))
            {
                try
                {
                    RegionInfo region = new RegionInfo(cultura.Name);
                    if (t == region.ThreeLetterISORegionName.ToUpperInvariant() || t == region.TwoLetterISORegionName.ToUpperInvariant()
                        || t == region.EnglishName.ToUpperInvariant() || t == region.NativeName.ToUpperInvariant())
                        return region.ThreeLetterISORegionName.ToUpperInvariant();
                }
                catch (ArgumentException) { }
            }
            return t;
        }

        /// <summary>A ZIP code for the IRS: "00907-1234" gives "009071234", "00907-" gives "00907".</summary>
        public string FormatZZIRS(string texto)
        {
            string t = Regex.Replace(texto ?? "", "[^0-9]", "");
            if (t.Length >= 9) return t.Substring(0, 9);
            if (t.Length >= 5) return t.Substring(0, 5);
            return t;
        }

        /// <summary>A phone number as ten digits for the IRS; "" when it is not one.</summary>
        public string formatear_telefIRS(string texto)
        {
            string t = Regex.Replace(texto ?? "", "[^0-9]", "");
            if (t.Length == 11 && t[0] == '1') t = t.Substring(1);
            return t.Length == 10 ? t : "";
        }

        /// <summary>The e-mail address trimmed; "" when it is not an address.</summary>
        public string formatearEmail(string texto)
        {
            string t = (texto ?? "").Trim();
            return Regex.IsMatch(t, @"^[^@\s]+@[^@\s]+\.[^@\s]+$") ? t : "";
        }

        /// <summary>
        /// A name or description for the IRS: accents dropped, only the characters its text types
        /// allow, single spaces.
        /// </summary>
        public string tbd(string texto)
        {
            string t = SinAcentos(texto ?? "");
            t = Regex.Replace(t, @"[^A-Za-z0-9&'\-#/.,() ]", "");
            return Regex.Replace(t, @"\s+", " ").Trim();
        }

        public string quitaPunto(string texto)
        {
            return (texto ?? "").Replace(".", "");
        }

        /// <summary>Special characters removed; periods kept.</summary>
        public string quitacaracteresEspeciales(string texto)
        {
            return Regex.Replace(SinAcentos(texto ?? ""), @"[^A-Za-z0-9 .\-#/]", "");
        }

        /// <summary>Special characters and periods removed.</summary>
        public string quitacaracteresEspecialesypunto(string texto)
        {
            return quitaPunto(quitacaracteresEspeciales(texto));
        }

        /// <summary>
        /// Removes every run of two or more consecutive digits from the first largo characters (a
        /// name holds no numbers); the rest of the text is dropped.
        /// </summary>
        public string quitacnumerosconsecutybo(string texto, int largo)
        {
            string t = texto ?? "";
            if (largo < t.Length) t = t.Substring(0, Math.Max(0, largo));
            return Regex.Replace(t, "[0-9]{2,}", "").Trim();
        }

        /// <summary>Letters removed.</summary>
        public string quitaletras(string texto)
        {
            return Regex.Replace(texto ?? "", @"\p{L}", "");
        }

        /// <summary>
        /// A cell typed as a sum ("100+250-50") is replaced by its total ("300"); a cell that is no
        /// sum is returned as typed.
        /// </summary>
        public string sumadecelda(string texto)
        {
            string t = (texto ?? "").Replace(" ", "");
            if (!Regex.IsMatch(t, @"^[-+]?[0-9,.$]+([-+][0-9,.$]+)*$")) return texto;
            decimal total = 0;
            foreach (Match m in Regex.Matches(t, @"[-+]?[0-9,.$]+"))
            {
                total += tranformacadeadecimal(m.Value);
            }
            return total == Math.Truncate(total) ? total.ToString("0", CultureInfo.InvariantCulture) : total.ToString("0.00", CultureInfo.InvariantCulture);
        }

        /// <summary>
        /// A social-security number: modo 1 gives "123-45-6789", any other modo the nine digits.
        /// "" when it is not a valid number (not nine digits, area 000, 666 or 9xx, group 00 or
        /// serial 0000).
        /// </summary>
        public string formatear_seguro_sexsual(string texto, int modo)
        {
            string t = Regex.Replace(texto ?? "", "[^0-9]", "");
            if (t.Length != 9) return "";
            string area = t.Substring(0, 3);
            if (area == "000" || area == "666" || area[0] == '9' || t.Substring(3, 2) == "00" || t.Substring(5) == "0000") return "";
            return modo == 1 ? area + "-" + t.Substring(3, 2) + "-" + t.Substring(5) : t;
        }

        /// <summary>
        /// Checks a number typed for another person against the client's header: the taxpayer's
        /// or the spouse's own number (heading 28 and 46) cannot be used, and gives "".
        /// </summary>
        public string listaldedependientes(string seguro, string[] heading, string clientid, string servidor, bool mensaje)
        {
            string digitos = formatsse(seguro);
            if (digitos == "" || heading == null) return seguro;
            foreach (int i in new[] { 28, 46 })
            {
                if (heading.Length > i && formatsse(heading[i]) == digitos)
                {
                    if (mensaje) trampa("EL NUMERO DE SEGURO SOCIAL " + seguro + " ES DEL CONTRIBUYENTE O DEL CONYUGE");
                    return "";
                }
            }
            return seguro;
        }

        private static string SinAcentos(string texto)
        {
            StringBuilder sb = new StringBuilder();
            foreach (char ch in texto.Normalize(NormalizationForm.FormD))
            {
                if (CharUnicodeInfo.GetUnicodeCategory(ch) != UnicodeCategory.NonSpacingMark) sb.Append(ch);
            }
            return sb.ToString().Normalize(NormalizationForm.FormC);
        }

        /// <summary>Logs the message and shows it to the user while the program has a window open.</summary>
        public void trampa(string mensaje)
        {
            trampa(1, mensaje);
            try
            {
                if (Application.OpenForms.Count > 0) MessageBox.Show(mensaje, "TRIBUTA");
            }
            catch (Exception) { }
        }

        /// <summary>
        /// Logs the message (with the time) to trampa.log in the data folder; never throws and
        /// touches no control, so it is safe on a worker thread.
        /// </summary>
        public void trampa(int codigo, string mensaje)
        {
            try
            {
                lock (CandadoLog)
                {
                    Directory.CreateDirectory(carpetaDatos);
                    File.AppendAllText(Path.Combine(carpetaDatos, "trampa.log"),
                        DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) + " [" + codigo + "] " + mensaje + Environment.NewLine);
                }
            }
            catch (Exception) { }
        }
    }
}
