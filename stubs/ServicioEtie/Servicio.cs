// STAND-IN, NOT THE REAL FILING SERVICE. A small SOAP 1.1 server on 127.0.0.1 that answers the
// calls of fenroria's EtieServices proxies (both families) so the e-filing screens can run and be
// tested here. It keeps its state in memory: registered users and PINs, vendor and user sessions
// (checked in the AuthHeader), uploaded returns with receipt numbers and server dates, and the
// confirmation lookup. It answers with the codes of fenroria's ModuleEF tables.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Net;
using System.Security;
using System.Text;
using System.Text.RegularExpressions;
using System.Threading;
using System.Xml;

namespace ServicioEtie
{
    /// <summary>
    /// The stand-in of the filing service: Iniciar(puerto) listens on http://127.0.0.1:puerto/
    /// (any path) until Detener().
    /// </summary>
    public class Servicio : IDisposable
    {
        private const string NS = "http://etie.hacienda.gobierno.pr/EtieServices/EtieServices";

        public string VendorId = "TRIBUTA01";
        public string VendorPassword = "proveedor2021";
        public string Certificado = "CERT-TRIBUTA-2021";
        public string FormVersion = "2021";
        /// <summary>The tax year an upload is filed under.</summary>
        public string Ano = "2021";

        private class Usuario { public string Clave, Seguro, Nombre, Apellido, Apellido2; }
        private class Sesion { public string Rol, Usuario; }
        private class Radicada { public string Recibo, Fecha, Ano, Nombre, Apellido; public long? Reintegro, Deuda; }

        private readonly object candado = new object();
        private readonly Dictionary<string, Usuario> usuarios = new Dictionary<string, Usuario>(StringComparer.OrdinalIgnoreCase);
        private readonly Dictionary<string, string> pines = new Dictionary<string, string>();
        private readonly HashSet<string> pinesUsados = new HashSet<string>();
        private readonly Dictionary<string, Sesion> sesiones = new Dictionary<string, Sesion>();
        private readonly Dictionary<string, Radicada> radicadas = new Dictionary<string, Radicada>();
        private int contador;
        private HttpListener oyente;

        /// <summary>Issues a PIN for an SSN (digits only), for CitizenPINRegistration.</summary>
        public void AgregaPin(string seguro, string pin)
        {
            lock (candado) pines[seguro] = pin;
        }

        public void Iniciar(int puerto)
        {
            oyente = new HttpListener();
            oyente.Prefixes.Add("http://127.0.0.1:" + puerto + "/");
            oyente.Start();
            new Thread(Atiende) { IsBackground = true }.Start();
        }

        public void Detener()
        {
            try { oyente?.Stop(); oyente?.Close(); } catch (Exception) { }
        }

        public void Dispose() { Detener(); }

        private void Atiende()
        {
            while (oyente != null && oyente.IsListening)
            {
                HttpListenerContext ctx;
                try { ctx = oyente.GetContext(); } catch (Exception) { return; }
                try { Responde(ctx); }
                catch (Exception ex)
                {
                    try { Escribe(ctx, 500, Falla(ex.Message)); } catch (Exception) { }
                }
            }
        }

        private static void Escribe(HttpListenerContext ctx, int estado, string xml)
        {
            byte[] datos = new UTF8Encoding(false).GetBytes(xml);
            ctx.Response.StatusCode = estado;
            ctx.Response.ContentType = "text/xml; charset=utf-8";
            ctx.Response.ContentLength64 = datos.Length;
            ctx.Response.OutputStream.Write(datos, 0, datos.Length);
            ctx.Response.OutputStream.Close();
        }

        private static string Sobre(string cuerpo)
        {
            return "<?xml version=\"1.0\" encoding=\"utf-8\"?><soap:Envelope xmlns:soap=\"http://schemas.xmlsoap.org/soap/envelope/\" " +
                "xmlns:xsi=\"http://www.w3.org/2001/XMLSchema-instance\" xmlns:xsd=\"http://www.w3.org/2001/XMLSchema\"><soap:Body>" + cuerpo + "</soap:Body></soap:Envelope>";
        }

        private static string Falla(string mensaje)
        {
            return Sobre("<soap:Fault><faultcode>soap:Server</faultcode><faultstring>" + SecurityElement.Escape(mensaje) + "</faultstring></soap:Fault>");
        }

        private static string V(XmlElement e, string nombre)
        {
            if (e == null) return "";
            foreach (XmlNode n in e.ChildNodes)
            {
                if (n is XmlElement && n.LocalName == nombre) return n.InnerText;
            }
            return "";
        }

        private static XmlElement Hijo(XmlElement e, string nombre)
        {
            foreach (XmlNode n in e.ChildNodes)
            {
                if (n is XmlElement && n.LocalName == nombre) return (XmlElement)n;
            }
            return null;
        }

        private static XmlElement Primero(XmlElement e)
        {
            foreach (XmlNode n in e.ChildNodes)
            {
                if (n is XmlElement) return (XmlElement)n;
            }
            return null;
        }

        private void Responde(HttpListenerContext ctx)
        {
            string texto;
            using (StreamReader lector = new StreamReader(ctx.Request.InputStream, Encoding.UTF8)) texto = lector.ReadToEnd();
            XmlDocument doc = new XmlDocument();
            doc.LoadXml(texto);
            XmlElement sobre = doc.DocumentElement;
            XmlElement cuerpo = Hijo(sobre, "Body");
            XmlElement llamada = Primero(cuerpo);
            XmlElement cabecera = Hijo(sobre, "Header");
            string sesion = V(cabecera == null ? null : Hijo(cabecera, "AuthHeader"), "SessionKey");
            string metodo = llamada.LocalName;
            string resultado;
            lock (candado)
            {
                switch (metodo)
                {
                    case "Login": resultado = Ticket(Login(Hijo(llamada, "security"), false)); break;
                    case "LoginSofwareProvider": resultado = Ticket(Login(Hijo(llamada, "security"), true)); break;
                    case "CitizenRegistration": resultado = Respuesta(Registra(Hijo(llamada, "user"), false)); break;
                    case "CitizenPINRegistration": resultado = Respuesta(Registra(Hijo(llamada, "userPinInformation"), true)); break;
                    case "Upload": resultado = Respuesta(Sube(sesion, V(llamada, "xmlText"))); break;
                    case "GetTaxFormConfirmationNumber": resultado = Respuesta(Busca(sesion, llamada)); break;
                    default: Escribe(ctx, 500, Falla("Metodo desconocido: " + metodo)); return;
                }
            }
            Escribe(ctx, 200, Sobre("<" + metodo + "Response xmlns=\"" + NS + "\"><" + metodo + "Result>" + resultado + "</" + metodo + "Result></" + metodo + "Response>"));
        }

        private static string E(string nombre, string valor)
        {
            return "<" + nombre + ">" + SecurityElement.Escape(valor ?? "") + "</" + nombre + ">";
        }

        private static string Ticket(string[] t)
        {
            return E("ResponseCode", t[0]) + E("SessionKey", t[1]) + E("SessionRole", t[2]) + E("UserName", t[3]) + E("UserType", t[4]);
        }

        private static string Respuesta(string[] r)
        {
            return E("ResponseCode", r[0]) + E("ResponseMessage", r[1]) + E("ReceiptNumber", r[2]);
        }

        private static string[] Error(string codigo, string mensaje)
        {
            return new[] { codigo, mensaje, "" };
        }

        /// <summary>Checks the software vendor values; null when they are right.</summary>
        private string[] Proveedor(XmlElement e)
        {
            if (V(e, "SoftwareVendorId") != VendorId || V(e, "SoftwareVendorPassword") != VendorPassword)
                return Error("-100", "Software not authorized for electronic filing");
            if (V(e, "SoftwareCertificate") != Certificado)
                return Error("-105", "The software certificate is not valid");
            return null;
        }

        private string[] Login(XmlElement seg, bool proveedor)
        {
            string[] malo = Proveedor(seg);
            if (malo != null) return new[] { malo[0], "", "", "", "" };
            string version = V(seg, "FormVersion");
            if (version != "" && version != FormVersion) return new[] { "-103", "", "", "", "" };
            string nombre = V(seg, "UserId");
            string rol;
            if (proveedor)
            {
                rol = "SoftwareProvider";
                nombre = VendorId;
            }
            else
            {
                Usuario u;
                if (!usuarios.TryGetValue(nombre, out u) || u.Clave != V(seg, "UserPassword")) return new[] { "-101", "", "", "", "" };
                rol = "TaxPayer";
            }
            string llave = Guid.NewGuid().ToString("N");
            sesiones[llave] = new Sesion { Rol = rol, Usuario = nombre };
            return new[] { "0", llave, rol, nombre, rol };
        }

        private string[] Registra(XmlElement u, bool conPin)
        {
            string[] malo = Proveedor(u);
            if (malo != null) return malo;
            string seguro = V(u, "SocialSecurity").Replace("-", "");
            string usuario = V(u, "UserName").Trim();
            string clave = V(u, "Password");
            if (V(u, "Name").Trim() == "" || V(u, "LastName").Trim() == "" || !Regex.IsMatch(seguro, "^[0-9]{9}$") || usuario == "" || clave == ""
                || V(u, "Email").Trim() == "" || (!conPin && (V(u, "SecurityQuestion").Trim() == "" || V(u, "SecurityQuestionAnswer").Trim() == "")))
                return Error("-1003", "Required fields are missing");
            if (usuario.Length < 7) return Error("-1006", "Invalid user name");
            if (clave.Length < 7) return Error("-1005", "Invalid password");
            if (usuarios.ContainsKey(usuario)) return Error("-1001", "Invalid Username");
            if (conPin)
            {
                string pin;
                if (!pines.TryGetValue(seguro, out pin) || pin != V(u, "PIN").Trim()) return Error("-112901", "Invalid PIN");
                if (pinesUsados.Contains(seguro)) return Error("-112906", "PIN Already Validated");
                pinesUsados.Add(seguro);
            }
            usuarios[usuario] = new Usuario { Clave = clave, Seguro = seguro, Nombre = V(u, "Name").Trim(), Apellido = V(u, "LastName").Trim(), Apellido2 = V(u, "SecondLastName").Trim() };
            contador++;
            return new[] { "0", "User registered " + usuario, "U" + contador.ToString("D8") };
        }

        /// <summary>The session in the AuthHeader, of the given role; an error answer otherwise.</summary>
        private string[] Sesiona(string llave, string rol, out Sesion s)
        {
            s = null;
            if (string.IsNullOrEmpty(llave)) return Error("-129", "The authentication header is invalid");
            if (!sesiones.TryGetValue(llave, out s)) return Error("-102", "Session has expired");
            if (s.Rol != rol) return Error("-129", "The authentication header is invalid");
            return null;
        }

        /// <summary>First amount in the return whose element name matches the pattern; null when none.</summary>
        private static long? Cantidad(XmlDocument planilla, string patron)
        {
            foreach (XmlElement e in planilla.GetElementsByTagName("*"))
            {
                if (!e.HasChildNodes || e.FirstChild is XmlElement) continue;
                if (!Regex.IsMatch(e.LocalName, patron, RegexOptions.IgnoreCase)) continue;
                decimal d;
                if (decimal.TryParse(e.InnerText.Replace(",", "").Trim(), NumberStyles.Number, CultureInfo.InvariantCulture, out d)) return (long)Math.Round(d);
            }
            return null;
        }

        private string[] Sube(string llave, string xml)
        {
            Sesion s;
            string[] malo = Sesiona(llave, "TaxPayer", out s);
            if (malo != null) return malo;
            XmlDocument planilla = new XmlDocument();
            try { planilla.LoadXml(xml ?? ""); }
            catch (XmlException) { return Error("-2202", "Invalid Format XML"); }
            Usuario u = usuarios[s.Usuario];
            Radicada previa;
            if (radicadas.TryGetValue(u.Seguro, out previa) && previa.Ano == Ano)
                return Error("-112104", "A tax return has already been filed for the taxpayer");
            contador++;
            Radicada r = new Radicada
            {
                Recibo = Ano + contador.ToString("D9"),
                Fecha = DateTime.Now.ToString("MM/dd/yyyy HH:mm:ss", CultureInfo.InvariantCulture),
                Ano = Ano,
                Nombre = u.Nombre,
                Apellido = u.Apellido,
                // The program's long-form return: Line73 is the net refund, Line74 the tax due.
                Reintegro = Cantidad(planilla, "^Line73$"),
                Deuda = Cantidad(planilla, "^Line74$"),
            };
            radicadas[u.Seguro] = r;
            return new[] { "0", r.Fecha, r.Recibo };
        }

        private string[] Busca(string llave, XmlElement p)
        {
            Sesion s;
            string[] malo = Sesiona(llave, "SoftwareProvider", out s);
            if (malo != null) return malo;
            Radicada r;
            if (!radicadas.TryGetValue(V(p, "ssn").Replace("-", ""), out r))
                return Error("-2101", "No return was found for the Social Security number");
            if (V(p, "year").Trim() != r.Ano)
                return new[] { "-2102", "The return was received, but not for the year " + V(p, "year"), r.Recibo };
            string nombre = " " + V(p, "payerName").ToUpperInvariant() + " ";
            long reintegro, deuda;
            long.TryParse(V(p, "refund"), out reintegro);
            long.TryParse(V(p, "balanceDue"), out deuda);
            // An amount the stand-in could not read from the return is not compared.
            if ((r.Reintegro.HasValue && reintegro != r.Reintegro) || (r.Deuda.HasValue && deuda != r.Deuda) || !nombre.Contains(" " + r.Nombre.ToUpperInvariant() + " ") || !nombre.Contains(" " + r.Apellido.ToUpperInvariant() + " "))
                return Error("-2100", "At least one of the values sent does not match the return filed");
            return new[] { "0", r.Fecha, r.Recibo };
        }
    }
}
