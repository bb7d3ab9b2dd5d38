/*
 * Keeps a client's e-filing values as a name-to-text map, loaded when constructed from the record
 * clientid + "Efiledataextra" on the given server and written back by guarda. The constructor
 * reads the stored array as alternating name and value entries. Each property reads its name from
 * the map, giving an empty string when it is missing, and writes back non-null text. A few
 * properties forward to another property, so both names share one entry. The parameterless
 * constructor leaves servidor and clientid empty, so a save from such an instance uses the record
 * name "Efiledataextra" alone.
 */
using System;
using System.Collections.Generic;

namespace automlib
{
    /// <summary>
    /// A client's e-filing record: the filing status and confirmation, the amounts of the return
    /// that the service needs, and the e-filing user. Stored through Cautom under client id +
    /// "Efiledataextra" as name and value lines.
    /// </summary>
    public class Efiledataextra
    {
        /// <summary>
        /// Suffix joined to the client id to form the record name; the load and the save both build
        /// it the same way, so changing it orphans existing records.
        /// </summary>
        private const string Registro = "Efiledataextra";
        /// <summary>
        /// Only names that were loaded or set are present, and only those are saved; a name that
        /// was never touched stays absent rather than stored as empty text.
        /// </summary>
        private readonly Dictionary<string, string> valores = new Dictionary<string, string>();
        private readonly string servidor = "";
        private readonly string clientid = "";

        /// <summary>
        /// Starts with an empty map, so every string property reads "" and EfileConfirmado reads 0.
        /// </summary>
        public Efiledataextra()
        {
        }

        /// <summary>Loads the client's stored e-filing record, when there is one.</summary>
        public Efiledataextra(string Servidor, string Clientid)
        {
            // Null arguments become empty text so the record name and server passed to Cautom are
            // never null; a null client id gives the record name "Efiledataextra".
            servidor = Servidor ?? "";
            clientid = Clientid ?? "";
            string[] datos = new Cautom().BinRecordLectorI(clientid + Registro, servidor);
            // A null result means there is no stored record, and the object stays empty.
            if (datos == null) return;
            // The i + 1 < Length test drops a trailing entry that has no value: with 5 entries it
            // reads the pairs (0,1) and (2,3) and ignores entry 4.
            for (int i = 0; i + 1 < datos.Length; i += 2)
            {
                // The indexer overwrites, so if a name appears twice in the stored data, the later
                // value wins.
                valores[datos[i]] = datos[i + 1];
            }
        }

        private string Valor(string nombre)
        {
            string v;
            // Returns "" instead of null for a missing name, so the getters never yield null.
            return valores.TryGetValue(nombre, out v) ? v : "";
        }

        /// <summary>0 not filed; 1, 2 or 3 filed (2 with a receipt number from the service).</summary>
        public int EfileConfirmado
        {
            // Missing or non-numeric text reads as 0: "2" gives 2, while "" and "abc" both give 0.
            get { int v; return int.TryParse(Valor("EfileConfirmado"), out v) ? v : 0; }
            // Stored as text so it goes through the same string map and save layout as every other
            // value.
            set { valores["EfileConfirmado"] = value.ToString(); }
        }

        /// <summary>
        /// Each setter turns null into "", so the saved array never holds a null value.
        /// </summary>
        public string Eileconfirmacionnum { get { return Valor("Eileconfirmacionnum"); } set { valores["Eileconfirmacionnum"] = value ?? ""; } }
        public string EFFechaHoradeRadicacion { get { return Valor("EFFechaHoradeRadicacion"); } set { valores["EFFechaHoradeRadicacion"] = value ?? ""; } }
        public string efilefechadelserverdeaciendasinmod { get { return Valor("efilefechadelserverdeaciendasinmod"); } set { valores["efilefechadelserverdeaciendasinmod"] = value ?? ""; } }
        public string EileFechaadicional { get { return Valor("EileFechaadicional"); } set { valores["EileFechaadicional"] = value ?? ""; } }
        public string EileHorarad { get { return Valor("EileHorarad"); } set { valores["EileHorarad"] = value ?? ""; } }
        public string EileTipoforma { get { return Valor("EileTipoforma"); } set { valores["EileTipoforma"] = value ?? ""; } }
        public string EileUltimomensaje { get { return Valor("EileUltimomensaje"); } set { valores["EileUltimomensaje"] = value ?? ""; } }
        public string TipopreparadorEsp1ind2 { get { return Valor("TipopreparadorEsp1ind2"); } set { valores["TipopreparadorEsp1ind2"] = value ?? ""; } }
        public string Tipodeplanilla { get { return Valor("Tipodeplanilla"); } set { valores["Tipodeplanilla"] = value ?? ""; } }
        public string IBAafl { get { return Valor("IBAafl"); } set { valores["IBAafl"] = value ?? ""; } }
        public string DATAD6 { get { return Valor("DATAD6"); } set { valores["DATAD6"] = value ?? ""; } }
        public string USUARIO { get { return Valor("USUARIO"); } set { valores["USUARIO"] = value ?? ""; } }
        public string PALABRA_CLAVE { get { return Valor("PALABRA_CLAVE"); } set { valores["PALABRA_CLAVE"] = value ?? ""; } }
        public string Contrasena2 { get { return Valor("Contrasena2"); } set { valores["Contrasena2"] = value ?? ""; } }
        public string Pinfamoso { get { return Valor("Pinfamoso"); } set { valores["Pinfamoso"] = value ?? ""; } }
        public string Deternmianoprev { get { return Valor("Deternmianoprev"); } set { valores["Deternmianoprev"] = value ?? ""; } }
        public string Reintegroprevio { get { return Valor("Reintegroprevio"); } set { valores["Reintegroprevio"] = value ?? ""; } }
        public string ConfirmaElUsUario { get { return Valor("ConfirmaElUsUario"); } set { valores["ConfirmaElUsUario"] = value ?? ""; } }
        public string nombreprograma { get { return Valor("nombreprograma"); } set { valores["nombreprograma"] = value ?? ""; } }
        public string TSoftwareIdm { get { return Valor("TSoftwareIdm"); } set { valores["TSoftwareIdm"] = value ?? ""; } }
        public string CantidadaReintNeto { get { return Valor("CantidadaReintNeto"); } set { valores["CantidadaReintNeto"] = value ?? ""; } }
        public string CantidadaReintBruto { get { return Valor("CantidadaReintBruto"); } set { valores["CantidadaReintBruto"] = value ?? ""; } }
        public string ContribucionDeterminada { get { return Valor("ContribucionDeterminada"); } set { valores["ContribucionDeterminada"] = value ?? ""; } }
        public string DeudaContributiva { get { return Valor("DeudaContributiva"); } set { valores["DeudaContributiva"] = value ?? ""; } }
        public string pagoaefectuarElectr { get { return Valor("pagoaefectuarElectr"); } set { valores["pagoaefectuarElectr"] = value ?? ""; } }
        public string Intereses { get { return Valor("Intereses"); } set { valores["Intereses"] = value ?? ""; } }
        public string Recargoypenalis { get { return Valor("Recargoypenalis"); } set { valores["Recargoypenalis"] = value ?? ""; } }
        public string EstuarioPutoBalance { get { return Valor("EstuarioPutoBalance"); } set { valores["EstuarioPutoBalance"] = value ?? ""; } }
        public string UPRaportacion { get { return Valor("UPRaportacion"); } set { valores["UPRaportacion"] = value ?? ""; } }
        public string Estadoprso { get { return Valor("Estadoprso"); } set { valores["Estadoprso"] = value ?? ""; } }
        public string ContribucionEstimada { get { return Valor("ContribucionEstimada"); } set { valores["ContribucionEstimada"] = value ?? ""; } }
        public string Numeroderuta { get { return Valor("Numeroderuta"); } set { valores["Numeroderuta"] = value ?? ""; } }
        public string Numerodesucuenta { get { return Valor("Numerodesucuenta"); } set { valores["Numerodesucuenta"] = value ?? ""; } }
        public string cuentaANOMBREDE { get { return Valor("cuentaANOMBREDE"); } set { valores["cuentaANOMBREDE"] = value ?? ""; } }
        public string cuentaANOMBREDEY { get { return Valor("cuentaANOMBREDEY"); } set { valores["cuentaANOMBREDEY"] = value ?? ""; } }
        public string TipocuentaCheke1aorro2 { get { return Valor("TipocuentaCheke1aorro2"); } set { valores["TipocuentaCheke1aorro2"] = value ?? ""; } }
        public string IRSIbajustadoPreviosyIRS { get { return Valor("IRSIbajustadoPreviosyIRS"); } set { valores["IRSIbajustadoPreviosyIRS"] = value ?? ""; } }
        public string IRSIbajustadoPreviosyConyIRS { get { return Valor("IRSIbajustadoPreviosyConyIRS"); } set { valores["IRSIbajustadoPreviosyConyIRS"] = value ?? ""; } }
        public string IRSpinselfselectIRS { get { return Valor("IRSpinselfselectIRS"); } set { valores["IRSpinselfselectIRS"] = value ?? ""; } }
        public string IRSpinselfselectconyIRS { get { return Valor("IRSpinselfselectconyIRS"); } set { valores["IRSpinselfselectconyIRS"] = value ?? ""; } }

        // The code reaches some values under a second name; both names share one stored value.
        public string Nombreusuario { get { return USUARIO; } set { USUARIO = value; } }
        public string Contrasena { get { return PALABRA_CLAVE; } set { PALABRA_CLAVE = value; } }
        public string C65antidadaReintBruto { get { return CantidadaReintBruto; } set { CantidadaReintBruto = value; } }
        public string BalancependdePago { get { return DeudaContributiva; } set { DeudaContributiva = value; } }

        /// <summary>Saves the record; touches no control, so it may run on a worker thread.</summary>
        public void guarda()
        {
            // Flattens the map into name, value, name, value…, the layout the constructor reads
            // back; pair order does not matter, because loading keys each value by its name.
            List<string> datos = new List<string>();
            // The pairs are copied while holding a lock on the map, and the write happens after
            // the lock is released.
            lock (valores)
            {
                foreach (KeyValuePair<string, string> par in valores)
                {
                    datos.Add(par.Key);
                    datos.Add(par.Value);
                }
            }
            // Hands the whole current map to Cautom under the same record name the constructor
            // read from.
            new Cautom().GuardadatabinI(datos.ToArray(), clientid + Registro, servidor);
        }

        /// <summary>The save on the failed-upload path: the same record, saved the same way.</summary>
        public void guarda2()
        {
            // Delegates to guarda, so both save paths produce the same record and layout.
            guarda();
        }
    }
}
