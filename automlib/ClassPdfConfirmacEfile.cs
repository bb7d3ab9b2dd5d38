/*
 * Builds a one-page PDF that confirms an e-filing or a user registration and saves it under the
 * client id. Eflieconfirmado first picks the folder, then draws the taxpayer's name and number
 * from the header. It then draws either the user and secret question or the confirmation number,
 * dates and form, read through Efiledataextra, followed by up to three free-text messages. A
 * running y position moves each line down the page. A failure while drawing or saving is logged
 * with the file path and reported as false rather than thrown.
 */
using System;
using System.IO;
using automlib;
using PdfSharp.Drawing;
using PdfSharp.Drawing.Layout;
using PdfSharp.Fonts;
using PdfSharp.Pdf;

namespace TributalibJas
{
    /// <summary>
    /// The e-filing confirmation sheet as a PDF: the taxpayer from the header, the confirmation
    /// number and dates from the client's e-filing record, the service's messages and, for a user
    /// registration (tipo 2), the security question. Written to the client's data folder.
    /// </summary>
    public class ClassPdfConfirmacEfile
    {
        /// <summary>
        /// Used here only for the default data folder and for logging errors.
        /// </summary>
        private readonly Cautom c = new Cautom();

        /// <summary>Output folder; "" writes to the client's data folder (Servidor).</summary>
        public string Direcion_Generar_pdf { get; set; } = "";
        public bool Vercionestudiantyl { get; set; }
        public string Servidor { get; set; } = "";
        public string Clientid { get; set; } = "";
        public int Tipodeforma { get; set; }
        public string Mensage { get; set; } = "";
        public string Mensage2 { get; set; } = "";
        public string Mensage3 { get; set; } = "";
        public bool versionprueva { get; set; }
        /// <summary>
        /// Pregunta and Contesta are printed only on a registration sheet (tipo 2).
        /// </summary>
        public string Pregunta { get; set; } = "";
        public string Contesta { get; set; } = "";
        /// <summary>Full path of the PDF; set before writing, so it names the file on failure too.</summary>
        public string pdf_generado { get; private set; } = "";

        /// <summary>
        /// Writes the sheet: tipo 1 the filing confirmation, tipo 2 the user registration. False
        /// when the file cannot be written (for example, the reader holds it open).
        /// </summary>
        public bool Eflieconfirmado(string[] heading, int tipo)
        {
            string carpeta = Direcion_Generar_pdf;
            if (string.IsNullOrEmpty(carpeta))
            {
                // This is the same folder rule as Cautom's record files: DirecionDataI itself, or
                // its subfolder named Servidor.
                carpeta = string.IsNullOrEmpty(Servidor) ? c.DirecionDataI : Path.Combine(c.DirecionDataI, Servidor);
            }
            pdf_generado = Path.Combine(carpeta, Clientid + (tipo == 2 ? "RegistroEfile.pdf" : "ConfirmacionEfile.pdf"));
            try
            {
                // A font resolver is installed only when none is set yet, so one configured
                // elsewhere is kept.
                if (GlobalFontSettings.FontResolver == null)
                {
                    GlobalFontSettings.FontResolver = new PdfSharp.Snippets.Font.FailsafeFontResolver();
                }
                Efiledataextra efs = new Efiledataextra(Servidor, Clientid);
                string[] h = heading ?? new string[0];
                // cab gives the trimmed header element, or "" when the index is past the end or
                // the element is null, so a short or null header still draws.
                Func<int, string> cab = i => i < h.Length && h[i] != null ? h[i].Trim() : "";

                PdfDocument documento = new PdfDocument();
                documento.Info.Title = tipo == 2 ? "Registro de usuario" : "Confirmacion de radicacion";
                PdfPage pagina = documento.AddPage();
                using (XGraphics g = XGraphics.FromPdfPage(pagina))
                {
                    XFont titulo = new XFont("Arial", 14, XFontStyleEx.Bold);
                    XFont negrita = new XFont("Arial", 10, XFontStyleEx.Bold);
                    XFont normal = new XFont("Arial", 10, XFontStyleEx.Regular);
                    XTextFormatter formato = new XTextFormatter(g);
                    double y = 50;
                    g.DrawString(tipo == 2 ? "CONFIRMACION DE REGISTRO DE USUARIO" : "CONFIRMACION DE RADICACION ELECTRONICA",
                        titulo, XBrushes.Black, new XPoint(50, y));
                    y += 20;
                    // The test-service banner takes one extra 16-point line, pushing everything
                    // below it down.
                    if (versionprueva)
                    {
                        g.DrawString("SERVICIO DE PRUEBAS", negrita, XBrushes.Black, new XPoint(50, y));
                        y += 16;
                    }
                    y += 10;

                    // The lambda captures y: each call draws the label at x 50 and the value at x
                    // 250, then moves y down 16 points.
                    Action<string, string> linea = (rotulo, valor) =>
                    {
                        g.DrawString(rotulo, negrita, XBrushes.Black, new XPoint(50, y));
                        g.DrawString(valor ?? "", normal, XBrushes.Black, new XPoint(250, y));
                        y += 16;
                    };
                    // An empty part leaves a double space that Replace shrinks to one, and Trim
                    // removes spaces left by empty parts at either end.
                    string nombre = string.Join(" ", new[] { cab(24), cab(23), cab(22), cab(29) }).Replace("  ", " ").Trim();
                    linea("NOMBRE CONTRIBUYENTE:", nombre);
                    linea("NUMERO SEGURO SOCIAL:", cab(28));
                    if (tipo == 2)
                    {
                        linea("USUARIO:", efs.USUARIO);
                        linea("CONFIRMACION DEL USUARIO:", efs.ConfirmaElUsUario);
                        linea("PREGUNTA SECRETA:", Pregunta);
                        linea("CONTESTACION SECRETA:", Contesta);
                    }
                    else
                    {
                        linea("NUMERO DE CONFIRMACION:", efs.Eileconfirmacionnum);
                        linea("FECHA Y HORA DE RADICACION:", efs.EFFechaHoradeRadicacion);
                        linea("FECHA:", efs.EileFechaadicional);
                        linea("FORMA:", efs.EileTipoforma);
                    }
                    linea("GENERADO:", DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss"));
                    y += 10;

                    // Blank messages are skipped and leave no gap on the page.
                    foreach (string m in new[] { Mensage, Mensage2, Mensage3 })
                    {
                        if (string.IsNullOrWhiteSpace(m)) continue;
                        // The box height grows 14 points per 90 characters by integer division.
                        // For example, a 200-character message gives 200 / 90 = 2, so 14 × 3 = 42,
                        // and y then advances 48.
                        double alto = 14 * (1 + m.Length / 90);
                        formato.DrawString(m.Trim(), normal, XBrushes.Black, new XRect(50, y, pagina.Width.Point - 100, alto), XStringFormats.TopLeft);
                        y += alto + 6;
                    }
                }
                // Save is called only after the folder exists, so a first sheet for a new Servidor
                // folder can still be written.
                Directory.CreateDirectory(carpeta);
                documento.Save(pdf_generado);
                return true;
            }
            catch (Exception ex)
            {
                // Only the log records the error, with no message box, and the caller learns of
                // the failure from the false result.
                c.trampa(1, "Eflieconfirmado " + pdf_generado + ": " + ex.Message);
                return false;
            }
        }
    }
}
