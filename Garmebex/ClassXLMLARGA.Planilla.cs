using System;
using System.Collections.Generic;
using System.Text;
using System.Xml;
using automlib;

namespace Garmebex
{
    /// <summary>
    /// The whole long-form return as one XML document in the IITPRM2021 namespace, the document
    /// RTN.IITPRM.xsd describes: the header from the client's heading, the main form's lines from
    /// its long-form record, then every schedule whose record exists, through the section writers
    /// of the other parts.
    /// </summary>
    public partial class ClassXLMLARGA : Clasedata
    {
        const string EspacioPlanilla = "http://suri.hacienda.pr.gov.IITPRM2021.schema";

        // Text boxes of the long form that hold text, not amounts: social-security numbers (30, 33),
        // a name (34), date parts (60-62, 68, 87), the extension number (64) and the bank data
        // (81-86). Every other line is an amount.
        static readonly int[] lineasdetexto = { 30, 33, 34, 60, 61, 62, 64, 68, 81, 82, 83, 84, 85, 86, 87 };

        /// <summary>
        /// Writes the return of clienteid to achivoaguardar. Returns false, and says why through
        /// c.trampa and listaqerrores, when the heading or the long-form record is missing, when no
        /// personal status is ticked, or when the file or one of its sections cannot be written (the
        /// caller, Efile4's worker, shows listaqerrores; c.trampa only logs that error).
        /// </summary>
        public bool Guarda_FormaLargaxlm(string achivoaguardar, string clienteid, string[] heding)
        {
            try
            {
                listaqerrores = "";
                string porque = "";
                // The long-form record is saved encrypted, so it is read the same way.
                c.encripta = true;
                string[] larga = c.BinRecordLectorI(clienteid + FLargaN, Servidor);
                c.encripta = false;
                // The personal-status boxes, as FormLargaNueva's estadopersonal reads them: 97
                // (joint) or 111 (CO) give "1", 9 (slot 99, married filing separately) "2", 98
                // (individual) "3".
                string estado = "";
                if (dato(larga, 98) == "1") { estado = "3"; }
                if (dato(larga, 99) == "1") { estado = "2"; }
                if (dato(larga, 97) == "1" || dato(larga, 111) == "1") { estado = "1"; }
                if (estado == "") { porque = "RECUERDE SELECCIONAR EL ESTADO PERSONAL EN LA PLANILLA"; }
                if (larga == null) { porque = "NO HAY PLANILLA GUARDADA PARA ESTE CLIENTE"; }
                if (heding == null || heding.Length < 85) { porque = "FALTAN LOS DATOS GENERALES DEL CONTRIBUYENTE"; }
                if (porque != "")
                {
                    listaqerrores = porque;
                    c.trampa(porque);
                    return false;
                }
                // Slot 111 is the optional computation (CO) box.
                bool co = dato(larga, 111) == "1";
                string anoplanilla = c.Formatintb(dato(heding, 14));
                if (anoplanilla == "") { anoplanilla = Ano; }

                XmlWriterSettings settings = new XmlWriterSettings();
                settings.Encoding = new UTF8Encoding(false);
                settings.Indent = true;
                settings.OmitXmlDeclaration = false;
                settings.ConformanceLevel = ConformanceLevel.Document;
                using (XmlWriter wlm = XmlWriter.Create(achivoaguardar, settings))
                {
                    wlm.WriteStartDocument();
                    // Every element below inherits this default namespace.
                    wlm.WriteStartElement("Return", EspacioPlanilla);

                    wlm.WriteStartElement("ReturnHeader");
                    wlm.WriteElementString("TaxYear", anoplanilla);
                    wlm.WriteElementString("FilingStatus", estado);
                    wlm.WriteStartElement("Taxpayer");
                    wlm.WriteElementString("FirstName", dato(heding, 24));
                    if (dato(heding, 23) != "") { wlm.WriteElementString("MiddleInitial", dato(heding, 23)); }
                    wlm.WriteElementString("LastName", dato(heding, 22));
                    if (dato(heding, 29) != "") { wlm.WriteElementString("SecondLastName", dato(heding, 29)); }
                    wlm.WriteElementString("SSN", c.formatsse(dato(heding, 28)));
                    wlm.WriteEndElement();
                    wlm.WriteStartElement("Address");
                    wlm.WriteElementString("AddressLine1", dato(heding, 4));
                    if (dato(heding, 5) != "") { wlm.WriteElementString("AddressLine2", dato(heding, 5)); }
                    wlm.WriteElementString("City", dato(heding, 76));
                    wlm.WriteElementString("State", dato(heding, 74));
                    string zip = c.formatsse(dato(heding, 6));
                    if (c.formatsse(dato(heding, 83)) != "") { zip = zip + "-" + c.formatsse(dato(heding, 83)); }
                    wlm.WriteElementString("ZipCode", zip);
                    wlm.WriteEndElement();
                    wlm.WriteEndElement();

                    // Slot n of the record is text box n, for 1 to 88 and 290 to 310.
                    wlm.WriteStartElement("LongForm");
                    for (int n = 1; n <= 310; n++)
                    {
                        if (n > 88 && n < 290) { continue; }
                        string valor = dato(larga, n);
                        if (Array.IndexOf(lineasdetexto, n) < 0) { valor = c.Formatint(valor); }
                        wlm.WriteElementString("Line" + n.ToString(), valor);
                    }
                    wlm.WriteEndElement();

                    wlm.WriteStartElement("Schedules");
                    anejosdelaplanilla(wlm, clienteid, heding, estado, co, anoplanilla);
                    wlm.WriteEndElement();

                    wlm.WriteEndElement();
                    wlm.WriteEndDocument();
                }
                return true;
            }
            catch (Exception ex)
            {
                c.encripta = false;
                listaqerrores = "NO SE PUDO GENERAR " + achivoaguardar + ": " + ex.Message;
                c.trampa(1, listaqerrores);
                return false;
            }
        }

        /// <summary>
        /// Writes each schedule whose record exists. The record numbers, contributor codes and
        /// schedule letters the section writers select on are taken from the records themselves, at
        /// the offsets those writers compare.
        /// </summary>
        void anejosdelaplanilla(XmlWriter wlm, string clienteid, string[] heding, string estado, bool co, string anoplanilla)
        {
            // Schedule H: the pension entries, then the W-2 entries marked as pension (+62).
            string[] datosh = c.BinRecordLectorI(clienteid + AnejoHdatos, Servidor);
            if (datosh != null) { AnejoH(wlm, datosh, clienteid, "h", heding); }
            c.encripta = true;
            string[] w2 = c.BinRecordLectorI(clienteid + W2data, Servidor);
            c.encripta = false;
            if (w2 != null) { AnejoH(wlm, w2, clienteid, "w", heding); }

            // Schedule R1: a joint return ("1") without CO reports both persons on one schedule
            // ("3" takes every owner's entries); otherwise the taxpayer's, and for a joint return
            // with CO the spouse's on ScheduleR1Spouse.
            string[] datosr1 = c.BinRecordLectorI(clienteid + AnejoR1datos, Servidor);
            if (datosr1 != null)
            {
                if (estado == "1" && !co)
                { anejoR1(wlm, clienteid, anoplanilla, estado, co, datosr1, "3", heding, co, estado); }
                else
                {
                    anejoR1(wlm, clienteid, anoplanilla, estado, co, datosr1, "1", heding, co, estado);
                    if (estado == "1") { anejoR1(wlm, clienteid, anoplanilla, estado, co, datosr1, "2", heding, co, estado); }
                }
            }

            // Schedule E and statement 17, once per contributor (+12), record number (+11) and
            // schedule (+13) in sets 1 to 5; set 6 keeps them at +3, +4 and +5.
            List<string> claves = new List<string>();
            for (int s = 1; s <= 5; s++)
            { juntaclaves(claves, c.BinRecordLectorI(clienteid + s.ToString() + AnejoE, Servidor), 12, 11, 13); }
            juntaclaves(claves, c.BinRecordLectorI(clienteid + "6" + AnejoE, Servidor), 3, 4, 5);
            int secuencia = 0;
            foreach (string clave in claves)
            {
                string[] p = clave.Split('\t');
                if (anejoE(wlm, p[0], p[1], p[2], clienteid, (secuencia + 1).ToString())) { secuencia++; }
                statement17(wlm, p[0], p[1], p[2], clienteid, anoplanilla);
            }

            // Schedule E1 and, with it, statement 18, from sets 1 to 3 with the same keys.
            claves.Clear();
            for (int s = 1; s <= 3; s++)
            { juntaclaves(claves, c.BinRecordLectorI(clienteid + s.ToString() + AnejoE1, Servidor), 12, 11, 13); }
            foreach (string clave in claves)
            {
                string[] p = clave.Split('\t');
                if (anejoE1(wlm, p[0], p[1], p[2], clienteid)) { statement18(wlm, p[0], p[1], p[2], clienteid, anoplanilla); }
            }

            // Statement 4: the key at +3 is contributor + "13" (anejo 1) or "14" (anejo 3) + "x" +
            // record number.
            string[] deta4 = c.BinRecordLectorI(clienteid + AnejDETA4, Servidor);
            claves.Clear();
            juntaclaves(claves, deta4, 3, 3, 3);
            foreach (string clave in claves)
            {
                string k = clave.Split('\t')[0];
                if (k.Length > 4 && k[3] == 'x' && (k.Substring(1, 2) == "13" || k.Substring(1, 2) == "14"))
                { statement4(wlm, k.Substring(4), clienteid, k.Substring(1, 2) == "13" ? 1 : 3, anoplanilla, k.Substring(0, 1)); }
            }

            // Statement 25: one per entry; +1 is the NAICS code and +2 the percentage, +3 the
            // contributor and schedule digit, +4 the record number.
            string[] deta25 = c.BinRecordLectorI(clienteid + AnejDETA25, Servidor);
            if (deta25 != null)
            {
                for (int i = 0; i + 4 < deta25.Length; i++)
                {
                    if (deta25[i] == DSP && deta25[i + 3].Length > 1)
                    { statement25(wlm, clienteid, Servidor, deta25[i + 3].Substring(1), deta25[i + 4], deta25[i + 3].Substring(0, 1), deta25[i + 1], deta25[i + 2]); }
                }
            }

            // Statements 26 and 27: per schedule J to N and record number (+4 in set "1", +8 in
            // set "2"). Neither reads the contributor argument.
            string[] letras = { "j", "k", "l", "m", "n" };
            string[] nombres = { AnejoJ, AnejoK, AnejoL, AnejoM, AnejoN };
            for (int a = 0; a < letras.Length; a++)
            {
                claves.Clear();
                juntaclaves(claves, c.BinRecordLectorI(clienteid + "1" + nombres[a], Servidor), 4, 4, 4);
                foreach (string clave in claves) { statement26(wlm, clienteid, Servidor, letras[a], clave.Split('\t')[0], ""); }
                claves.Clear();
                juntaclaves(claves, c.BinRecordLectorI(clienteid + "2" + nombres[a], Servidor), 8, 8, 8);
                foreach (string clave in claves) { statement27(wlm, clienteid, Servidor, letras[a], clave.Split('\t')[0], ""); }
            }

            // Statement 29: the code at +94 is the contributor followed by 4 to 13 (4 and 5 for J,
            // 6 and 7 for K, up to 12 and 13 for N); the record number is at +91.
            claves.Clear();
            juntaclaves(claves, c.BinRecordLectorI(clienteid + AnejDETA29, Servidor), 94, 91, 94);
            List<string> hechos = new List<string>();
            foreach (string clave in claves)
            {
                string[] p = clave.Split('\t');
                int numero = p[0].Length > 1 ? c.tranformacadeainte(p[0].Substring(1)) : 0;
                if (numero < 4 || numero > 13) { continue; }
                string hecho = p[0].Substring(0, 1) + "\t" + letras[(numero - 4) / 2] + "\t" + p[1];
                if (hechos.Contains(hecho)) { continue; }
                hechos.Add(hecho);
                statement29(wlm, clienteid, Servidor, letras[(numero - 4) / 2], p[1], p[0].Substring(0, 1));
            }
        }

        /// <summary>
        /// Adds to claves, once each and in record order, the fields at the three offsets of every
        /// entry of registro, joined by tabs. A null record adds nothing.
        /// </summary>
        void juntaclaves(List<string> claves, string[] registro, int primero, int segundo, int tercero)
        {
            if (registro == null) { return; }
            int ultimo = Math.Max(primero, Math.Max(segundo, tercero));
            for (int i = 0; i + ultimo < registro.Length; i++)
            {
                if (registro[i] != DSP) { continue; }
                string clave = registro[i + primero] + "\t" + registro[i + segundo] + "\t" + registro[i + tercero];
                if (!claves.Contains(clave)) { claves.Add(clave); }
            }
        }

        /// <summary>Element n of datos trimmed, or "" when the array is null or shorter.</summary>
        static string dato(string[] datos, int n)
        {
            if (datos == null || n >= datos.Length || datos[n] == null) { return ""; }
            return datos[n].Trim();
        }
    }
}
