/*
 * Builds the XML files for electronic filing. Guarda_1040 reads the client's stored records
 * through BinRecordLectorI, combines them with the caller's heding array and the properties set
 * beforehand, and writes one Return document: ReturnHeader first, then ReturnData holding the main
 * form, one document per W2 and, for preparer type "2", an IRS8867. Guarda_Sumitionmanifest writes
 * the matching manifest from the same heding slots, and Guarda_94xlm packages a 940-PR or 941-PR
 * return as envelope, data and MIME files. The long-form writers emit PR480.2 and PRW2 roots, and
 * results come back through return values, listadeerrores, archiboCreado and the static error text
 * that validarXlm fills.
 */
using System;
using System.Text;
using System.Xml;
using System.Xml.Schema;

namespace tormetra
{
   /// <summary>
   /// ClassXLM writes the electronic filing XML for the returns. Record names such as Forma1040,
   /// SetupyConfig, W2data, Forma8867 and DSP, and the PTIN and Ano values, come from the Clasedata
   /// base class.
   /// </summary>
   public class ClassXLM : automlib.Clasedata 
   {
       /// <summary>
       /// Backing field for DeviceIdIrs. It is written unchanged as DeviceId in both
       /// FilingSecurityInformation groups.
       /// </summary>
       string deviceid = "";

       /// <summary>
       /// The getter and setter pass the value through unchanged. Guarda_1040 writes it in both
       /// FilingSecurityInformation groups without any emptiness test, so leaving it unset does not
       /// drop the DeviceId elements; they are written with empty content. Nothing in this class
       /// checks, trims or reformats it, so the text the caller assigns is the text that reaches
       /// the file, escaped only as the XML writer requires.
       /// </summary>
       public string DeviceIdIrs
       {
           get { return deviceid; }
           set { deviceid = value; }
       }
       /// <summary>
       /// Backing field for Ipadresrecorded. It is written unchanged as IPv4AddressTxt in both
       /// FilingSecurityInformation groups.
       /// </summary>
       string ipadres = "";

        /// <summary>
        /// Read twice in each Guarda_1040 call, once inside the IPAddress wrapper of the creation
        /// group and once inside the filing group. Both writes are unconditional, so an unset value
        /// still produces both IPAddress wrappers, each with an empty IPv4AddressTxt, rather than
        /// leaving them out. No format check is applied here; whatever string the caller assigns is
        /// written as the address text in both places.
        /// </summary>
        public string Ipadresrecorded
        {
            get { return ipadres; }
            set { ipadres = value; }
        }

        int tipoplanilla;
        /// <summary>
        /// Backing field for ExtranjeroSi. In Guarda_1040 this one flag chooses, in several places
        /// at once, between USAddress and ForeignAddress for the filer, PhoneNum and
        /// ForeignPhoneNum, CellPhoneNum and ForeignCellPhoneNum in both additional-filer groups,
        /// and the preparer's US or foreign address and phone. The US branches strip dashes from
        /// phone numbers before writing them, so the same input can come out differently depending
        /// on this flag.
        /// </summary>
        bool extranjero;
        bool prueva;
        bool conpago;
        bool chekepago;
        
        /// <summary>
        /// These flags gate optional header groups. Only FilingSecurityInformation is assigned in
        /// this file, and it is set to true just before its group is written.
        /// </summary>
        bool ParentGuardianLegallyResponsible;
        bool TrustedCustomerGrp;
        bool FilingSecurityInformation;
        /// <summary>
        /// Set to true by Guarda_1040 as soon as one W2 record is found. It is never reset, so on a
        /// reused instance it stays true on later calls.
        /// </summary>
        bool incluyew2;


        /// <summary>
        /// When true, Guarda_1040 and Guarda_Sumitionmanifest validate their output against a local
        /// schema and open the file. Nothing in this file sets it.
        /// </summary>
        bool derbugin;
        /// <summary>
        /// Running count for ValidationHandler. It is never reset, so the count keeps growing
        /// across validations on the same instance.
        /// </summary>
        int ErrorsCount;
        string servr = "";

        public int TipoPlanilla
        {
            get { return tipoplanilla; }
            set { tipoplanilla = value; }
        }

        /// <summary>
        /// Passed as the second argument to every client record read in Guarda_1040 and the
        /// long-form writers, and to each Efiledataextra constructor. The setup record is the
        /// exception: it is read with "" as its server in every method, so changing this property
        /// never changes where the setup values such as PTIN, preparer name and address come from.
        /// </summary>
        public string Servidor
        {
            get { return servr; }
            set { servr = value; }
        }

        public bool ExtranjeroSi
        {
            get {return extranjero;}
            set {extranjero=value;}
        }

       /// <summary>
       /// These helper instances are created once per ClassXLM object and shared by every method,
       /// so anything they hold survives from one call to the next. Guarda_1040 assigns c.encripta
       /// explicitly before its record reads and switches it back right after the W2 read, so the
       /// value left by an earlier call does not decide how the next record is read.
       /// </summary>
       automlib.Classfechas1 fc= new automlib.Classfechas1();
       automlib.Cautom c = new automlib.Cautom();
       /// <summary>
       /// Some record names are taken from this instance instead of the inherited members:
       /// Forma1040v and Forma1040DP in Guarda_1040, and SetupyConfig and FLargaN in the long-form
       /// writers. The dependent loop also compares against dt.DSP, while both W2 loops compare
       /// against the inherited DSP, so the two record markers come from different objects and
       /// would have to be kept in step if either changed.
       /// </summary>
       automlib.Clasedata dt = new automlib.Clasedata();

       /// <summary>
       /// Defaults to true. Nothing in this file reads it.
       /// </summary>
       bool tipoanejoa = true;
       public bool TipoAnejA
       {
           get { return tipoanejoa; }
           set { tipoanejoa = value; }
       }
        /// <summary>
        /// Checked only by the four long-form writers, each of which launches the finished file
        /// after closing it when this is true. Guarda_1040 and Guarda_Sumitionmanifest ignore it
        /// and test the private derbugin flag instead, and Guarda_94xlm launches its three files
        /// whatever this property holds, so it has no effect on the 1040 or payroll output.
        /// </summary>
        public bool Prueva
        {
            get { return prueva; }
            set { prueva = value; }
        }

        /// <summary>
        /// Written as the FreeTaxForm attribute on the long-form and W2 root elements. Defaults to
        /// "Yes".
        /// </summary>
        string verciongratis = "Yes";
        public string Verciongratis
        {
            get { return verciongratis; }
            set { verciongratis = value; }
        }

        string softwareid = "";
        string formversion = "";
        string tipopreparador = "";
        string iba = "";
        string controlnombre = "";
        string controlnombreconyu = "";
        string softwareversion = "";

        /// <summary>
        /// Written in several places: as SoftwareId in the return header, as the softwareId
        /// attribute on IRS1040SSPR, and as the SoftwareId attribute on every PR480.2 and PRW2
        /// root. Each of these writes is unconditional, so an unset value gives empty content in
        /// all of them rather than a missing element or attribute; the payroll package does not
        /// read it.
        /// </summary>
        public string TSoftwareIdm
        {
            get { return softwareid; }
            set { softwareid = value; }
        }
        /// <summary>
        /// Used only as the DocumentId attribute on the PR480.2 and PRW2 roots written by the
        /// long-form methods. The 1040 return takes its main form's documentId from the
        /// TSubmissionID argument instead, and Guarda_94xlm writes its own document ids, so setting
        /// this property changes nothing in those files.
        /// </summary>
        public string TFormVersion
        {
            get { return formversion; }
            set { formversion = value; }
        }
        /// <summary>
        /// Preparer type. "1" turns on the practitioner PIN codes and the paid preparer group, and
        /// "2" turns on the IRS8867 document.
        /// </summary>
        public string TipopreparadorEsp1ind2
        {
            get { return tipopreparador; }
            set { tipopreparador = value; }
        }
        public string IBA
        {
            get { return iba; }
            set { iba = value; }
        }

        /// <summary>
        /// Primary name control. It goes out as PrimaryNameControlTxt and as the W2
        /// EmployeeNameControlTxt when a W2 is flagged as the primary taxpayer's.
        /// </summary>
        public string IRSNumerodeControlNombre
        {
            get { return controlnombre; }
            set { controlnombre = value; }
        }
        /// <summary>
        /// Spouse name control. SpouseNameControlTxt is written only when this is not empty.
        /// </summary>
        public string IRSNumerodeControlNombreConyu
        {
            get { return controlnombreconyu; }
            set { controlnombreconyu = value; }
        }
        /// <summary>
        /// Goes out as SoftwareVersionNum in the return header, as softwareVersionNum on
        /// IRS1040SSPR and as SoftwareVersion on the long-form roots. It is written exactly as
        /// assigned, with no emptiness test and no trimming, so these places carry the same text
        /// within one object, including an empty one when the property was never set.
        /// </summary>
        public string TSoftwareVersion
        {
            get { return softwareversion; }
            set { softwareversion = value; }
        }
        string transmissionid = "";
        /// <summary>
        /// Read only by Guarda_94xlm, which writes it as the TransmissionId inside the SOAP
        /// transmission header. Guarda_1040, the manifest writer and the long-form writers do not
        /// use it, so it matters only before building a payroll package and is written even when
        /// empty.
        /// </summary>
        public string TransmissionId
        {
            get { return transmissionid; }
            set { transmissionid = value; }
        }

        /// <summary>
        /// When true, Guarda_1040 writes OnlineFilerInformation.
        /// </summary>
        public bool Planillaconpago
        {
            get { return conpago; }
            set { conpago = value; }
        }

        /// <summary>
        /// Guarda_1040 resets this to false on every call, then sets it from the payment record, so
        /// a value assigned before the call is ignored.
        /// </summary>
        public bool Chekepago
        {
            get { return chekepago; }
            set { chekepago = value; }
        }

        /// <summary>
        /// Defaults to true. It gates AtSubmissionCreationGrp inside AdditionalFilerInformation.
        /// </summary>
        bool dataadicionalopago=true;
        public bool DataadicionalopagoCreado
        {
            get { return dataadicionalopago; }
            set { dataadicionalopago = value; }
        }

        /// <summary>
        /// Filing status: "1", "2" or "3". Guarda_1040 derives it from the status record and writes
        /// it as IndividualReturnFilingStatusCd.
        /// </summary>
        string estadopersonalfinalano = "";
        string queplanilla = "";

        /// <summary>
        /// Guarda_1040 stores "1040PR" here at the start of every call, before any record is read,
        /// so a value the caller assigned is replaced before it is ever tested. After a call the
        /// property reads "1040PR" even when that call later failed and returned false, because the
        /// assignment comes first inside the try.
        /// </summary>
        public string Queplanillaes
        {
            get { return queplanilla; }
            set { queplanilla = value; }
        }
        string archibocreado = "";

        /// <summary>
        /// Holds the path of the last file written successfully by Guarda_1040 or
        /// Guarda_Sumitionmanifest.
        /// </summary>
        public string archiboCreado
        {
            get { return archibocreado; }
            set { archibocreado = value; }
        }

        string pinpreparer = "";

        /// <summary>
        /// Its only use is the PIN element inside PractitionerPINGrp, which Guarda_1040 writes when
        /// the preparer type is "1" or setup slot 16 is "1". In every other case the value is
        /// ignored, and when the group is written an unset PIN produces an empty PIN element rather
        /// than leaving the group out.
        /// </summary>
        public string PINPREPARER
        {
            get { return pinpreparer; }
            set { pinpreparer = value; }
        }
        /// <summary>
        /// Validation messages from the last Guarda_1040 call. Each problem is added as a header
        /// line, detail lines and a dashed separator, in that order.
        /// </summary>
        public System.Collections.ArrayList listadeerrores = new System.Collections.ArrayList();
        /// <summary>
        /// Text of the last schema validation. It is overwritten by validarXlm and appended to by
        /// ValidationHandler.
        /// </summary>
        public string ErrorMessage = "";
        /// <summary>
        /// Writes the 1040-PR return to achivoaguardar. It returns false when any data check failed
        /// or an exception was caught. A failed data check still leaves a complete file on disk,
        /// because the checks only clear the flag and add to listadeerrores.
        /// </summary>
        public bool Guarda_1040(
            string achivoaguardar,
            string[] heding,
            string clienteid,
            int tipo,
            string TSubmissionID,
            string EFIN,
            string taxyear)
        {

            // Messages from an earlier call are dropped so the list describes this return only.
            listadeerrores.Clear();
            // Result flag. Every data check that fails sets it to false, and nothing sets it back
            // to true.
            bool correcto = true;
            // Declared before the try so the catch can reach it. A failure before XmlWriter.Create
            // leaves it null and the catch skips Close; a failure after that point closes the
            // partly written file, which stays on disk holding whatever elements were emitted
            // before the exception, and archiboCreado is not updated in that case.
            System.Xml.XmlWriter writer = null;

            // heding supplies the header fields by fixed position, for example: primary name parts
            // 22, 23, 24 and 29 with SSN 28; spouse parts 43, 59, 44 and 45 with SSN 46; address 4
            // and 5, ZIP 6 and 83, state 74, city 76; phones 1 with 25 and 2 with 26; email 27. An
            // array too short for any of these makes the first out-of-range read throw, which ends
            // the call in the catch.
            try
            {
                // Set before the header is written. Because of this, the later test for "1040"
                // never matches in this method.
                Queplanillaes = "1040PR";
                // Supplies the prior-year AGI and self-select PIN values used in SelfSelectPINGrp.
                automlib.Efiledataextra dataextra = new automlib.Efiledataextra();
                // The instance created on the previous line is discarded at once. This one, built
                // from Servidor and the client id, is the only source of the four prior-year
                // values written inside SelfSelectPINGrp: the primary and spouse AGI amounts and
                // the primary and spouse self-select PINs. Nothing else in the method reads it.
                dataextra = new automlib.Efiledataextra(Servidor, clienteid);

                // clave is a scratch value shared by almost every block below. A block that tests
                // it without assigning first sees whatever the previous block left, so moving,
                // adding or deleting an assignment can change what a later test sees; that is why
                // most blocks set it to "" or to their own slot before testing it.
                string clave = "";
                // 200 empty strings used as the fallback for missing records, so later indexing
                // returns "" instead of failing on null. The same array instance backs every
                // fallback, so a write into one would show in all of them.
                string[] nulstring = new string[200];
                for (int ert = 0; ert < nulstring.Length; ert++)
                {
                    nulstring[ert] = "";
                    // The Trim result is discarded. The slot already holds "".
                    nulstring[ert].Trim();
                }

                // Turns off decryption for the unencrypted setup and form records. It is switched
                // on only around the W2 read.
                c.encripta = false;
                // The setup record is read without a server, unlike the client records.
                string[] DataSetup = c.BinRecordLectorI(SetupyConfig, "");
                // With this fallback a missing setup record makes every setup slot read as "":
                // PTIN becomes "", the slot-16 tests all fail, the preparer name is skipped, and,
                // when the paid preparer group is produced, the firm EIN, firm name, city and
                // state are written from empty values. A missing setup record therefore does not
                // stop the call.
                if (DataSetup == null) DataSetup = nulstring;
                // The PTIN from setup slot 18 replaces the base-class value. This value is used in
                // the control number and in the preparer and 8867 groups.
                PTIN = DataSetup[18];

                // These two client records have no null fallback. If either is missing, the
                // indexing below throws and the method returns false from the catch.
                string[] data1040 = c.BinRecordLectorI(clienteid + Forma1040, Servidor);
                string[] data1040cb = c.BinRecordLectorI(clienteid + Forma1040cb, Servidor);
            
                // Placeholders only. Each of these is replaced by a record read below.
                string[] data1040schedulAdatos = nulstring;
                string[] data1040schedulBdatos = nulstring;
                string[] data1040schedulCdatos = nulstring;
                string[] data1040schedulDdatos = nulstring;
                string[] data1040schedulEdatos = nulstring;
                string[] data1040schedulEdatosCony = nulstring;
                // Null slots become "" so the later != "" tests, Replace calls and Length checks
                // do not throw.
                for (int elar = 0; elar < data1040.Length; elar++)
                {
                    if (data1040[elar] == null)
                    {
                        data1040[elar] = "";
                    }
                }

                // Filing status is decided by overwriting, so the order of these checks matters. A
                // "1" in slot 3 beats slot 2, which beats slot 1.
                if (data1040cb[1] == "1")
                {
                    // Example: slots 1 and 2 both "1" end as "2"; slot 1 alone ends as "1". When
                    // none of slots 1 to 3 is "1", nothing here assigns the field, so it keeps the
                    // status left by an earlier call on the same object, or "" on a fresh one, and
                    // that value is what IndividualReturnFilingStatusCd receives later.
                    estadopersonalfinalano = "1";
                }
                if (data1040cb[2] == "1")
                {
                    estadopersonalfinalano = "2";
                }
                // Evaluated before the slot-3 check. The spouse schedules follow this flag even
                // when the status later becomes "3".
                bool incluyeconyuge = false;
                // incluyeconyuge needs status-record slot 5 as well as status "2" at this point.
                // Example: slots 2 and 5 both "1" set it; slot 2 alone leaves it false, and then
                // the spouse cash-method farm, accrual farm, business and SE tax sections are all
                // skipped, even though the return is joint and still carries the spouse's SSN and
                // name.
                if (data1040cb[5] == "1" && estadopersonalfinalano=="2")
                {
                    incluyeconyuge = true;
                }

                // Example: slots 2, 3 and 5 all "1" end with status "3" yet incluyeconyuge true,
                // so the spouse schedules are still written, while SpousePINEnteredByCd,
                // SpouseSignaturePIN and SpouseSignatureDt, which require "2", are left out, and
                // NameLine1Txt still holds both names because that test checks only for "1".
                if (data1040cb[3] == "1")
                {
                    estadopersonalfinalano = "3";
                }

                // Missing schedule records fall back to the shared empty array, so their amounts
                // read as "" and their groups are skipped.
                data1040schedulAdatos = c.BinRecordLectorI(clienteid + Forma10402, Servidor);
                if (data1040schedulAdatos == null) data1040schedulAdatos = nulstring;
                data1040schedulEdatos = c.BinRecordLectorI(clienteid + Forma10402C, Servidor);
                if (data1040schedulEdatos == null) data1040schedulEdatos = nulstring;
                data1040schedulBdatos = c.BinRecordLectorI(clienteid + Forma10403, Servidor);
                if (data1040schedulBdatos == null) data1040schedulBdatos = nulstring;
                // Mapping used further down: the Forma10402, Forma10403 and Forma10404 records
                // feed the primary's cash-method farm (plus the ACTC group), accrual farm and
                // business, and SE tax sections; their C-suffixed twins feed the same sections for
                // the spouse. The local names do not follow that pattern: data1040schedulEdatos
                // holds Forma10402C and data1040schedulEdatosCony holds Forma10403C.
                data1040schedulEdatosCony =c.BinRecordLectorI(clienteid + Forma10403C, Servidor);
                if (data1040schedulEdatosCony == null) data1040schedulEdatosCony = nulstring;
                data1040schedulCdatos = c.BinRecordLectorI(clienteid + Forma10404, Servidor);
                if (data1040schedulCdatos == null) data1040schedulCdatos = nulstring;
                data1040schedulDdatos = c.BinRecordLectorI(clienteid + Forma10404C, Servidor);
                if (data1040schedulDdatos == null) data1040schedulDdatos = nulstring;
                // The converted value is not kept.
                c.tranformacadeainte(data1040[29]);
                bool intercambiaconyuge = false;
                // When slot 12 is "1", the spouse's name and SSN (heding 43–46, 59) are used as
                // the primary's, and the primary's become the spouse's.
                if (data1040cb[12] == "1")
                {
                    intercambiaconyuge = true;
                }

                // The payment record. Slot 51 selects a check, and slots 1 and 2 hold the account
                // and routing numbers for OnlineFilerInformation.
                string[] data1040v = c.BinRecordLectorI(clienteid + dt.Forma1040v, Servidor);
                // Because a missing payment record falls back to the shared empty array, slot 51
                // reads "" and the check path is not taken. With Planillaconpago set that yields
                // an OnlineFilerInformation element with no children, since the routing slot 2 and
                // account slot 1 are empty as well and each is written only when present.
                if (data1040v == null) data1040v = nulstring;

                System.Xml.XmlWriterSettings settings = new System.Xml.XmlWriterSettings();
                // UTF-8 without a byte-order mark.
                settings.Encoding = new UTF8Encoding(false);
                // These settings belong to this writer only. The manifest writer builds its own
                // with the same BOM-less encoding, the payroll writer uses fragment conformance
                // with tab indentation, and the long-form writers use Encoding.UTF8, which puts a
                // byte-order mark at the start of their files, so output from the different
                // methods is not byte-for-byte alike.
                settings.Indent = true;
                settings.OmitXmlDeclaration = false;
                settings.ConformanceLevel = System.Xml.ConformanceLevel.Document;
                settings.NewLineOnAttributes = false;
                settings.DoNotEscapeUriAttributes = true;
                // Line breaks inside values are written as-is, not normalized or entitized.
                settings.NewLineHandling = NewLineHandling.None;

                // Create opens the path for writing and replaces any existing file with that name.
                // An exception raised after this line reaches the catch with writer assigned, so
                // the file handle is released there and the partial file is left behind for the
                // caller to see or overwrite on the next call.
                writer = System.Xml.XmlWriter.Create(achivoaguardar,settings );


                // The efile namespace is both the default namespace and the "efile" prefix. Every
                // element below inherits it.
                writer.WriteStartElement("Return", "http://www.irs.gov/efile");
                writer.WriteAttributeString("xmlns", "efile", null, "http://www.irs.gov/efile");
                // The return version is fixed here, independent of taxyear.
                writer.WriteAttributeString("returnVersion", "2021v5.3");

                // ReturnHeader's children come out in the order the calls below are made:
                // timestamp, year, period dates, software ids, OriginatorGrp, SelfSelectPINGrp,
                // PIN codes and signatures, return type, Filer, then the optional preparer and
                // payment groups, AdditionalFilerInformation and FilingSecurityInformation. Moving
                // a block changes the element order in the file, because the writer emits exactly
                // what is called.
                writer.WriteStartElement("ReturnHeader");               
                // Binary attachments are never included, so the count is always 0.
                writer.WriteAttributeString("binaryAttachmentCnt", "0");

                string fechax = "";
                fechax = fc.fechahuyJUlian();
                writer.WriteElementString("ReturnTs", fechax);
                // Written from the taxyear argument as given. It is not compared with the period
                // dates below or with the fixed returnVersion on the root, so nothing in this
                // method keeps the three in step; the manifest writer takes its own year argument
                // for TaxYr in the same way.
                writer.WriteElementString("TaxYr",taxyear);

                // The begin date is put together from heding 14, 13 and 12, joined with hyphens in
                // that order, before conversion.
                fechax = fc.fechaEntraYYYY_MM_DDPAdea(heding[14] + "-" + heding[13] + "-" + heding[12]);
                writer.WriteElementString("TaxPeriodBeginDt", fechax);

                // The end date is put together from heding 15, 16 and 21.
                fechax = fc.fechaEntraYYYY_MM_DDPAdea(heding[15] + "-" + heding[16] + "-" + heding[21]);
                // Each date's three parts are joined with "-" before conversion, so empty parts
                // still leave their hyphens. Example: heding 15, 16 and 21 all "" send "--" to the
                // converter, and whatever it returns is written, because the period dates, unlike
                // the birth dates, have no emptiness test.
                writer.WriteElementString("TaxPeriodEndDt", fechax);

                clave = "";
                clave = "";
                if (clave == "X")
                {
                    writer.WriteElementString("InactiveITINReturnInd", clave);
                }

                clave = "";
                clave = "";

                // Both values come straight from the properties with no emptiness test, so an
                // unset property gives an empty element rather than a missing one. The same two
                // properties feed the softwareId and softwareVersionNum attributes of IRS1040SSPR
                // later in this call, so header and form always carry the same pair.
                writer.WriteElementString("SoftwareId", TSoftwareIdm);
                writer.WriteElementString("SoftwareVersionNum", TSoftwareVersion);

                 writer.WriteStartElement("OriginatorGrp");

                 clave = "";
                 // The EFIN argument is written unchanged here and again inside
                 // PractitionerPINGrp, and a letter-mapped copy of it becomes part of
                 // VendorControlNum in FilingSecurityInformation. OriginatorTypeCd is "ERO" on
                 // every return, whatever the preparer type or setup flags, since it is assigned
                 // as a constant.
                 writer.WriteElementString("EFIN", EFIN);
                 clave = "ERO";
                 writer.WriteElementString("OriginatorTypeCd", clave);

                 // The practitioner PIN group is written when the preparer type is "1" or setup
                 // slot 16 is "1".
                 if (TipopreparadorEsp1ind2 == "1" || DataSetup[16] == "1")
                 {
                     writer.WriteStartElement("PractitionerPINGrp");
                     writer.WriteElementString("EFIN", EFIN);
                     writer.WriteElementString("PIN", PINPREPARER);
                     writer.WriteEndElement();
                 }
                 writer.WriteEndElement();

                // SelfSelectPINGrp is written on every return, whatever the preparer type. Inside
                // it the two birth dates and the two prior-year PINs are optional, while the two
                // prior-year AGI amounts are always present, so the group is never empty even when
                // Efiledataextra returned nothing.
                writer.WriteStartElement("SelfSelectPINGrp");
                // PrimaryBirthDt is written only when the converter returns a non-empty date.
                fechax = fc.fechaEntraYYYY_MM_DDPAdea(heding[42] + "-" + heding[41] + "-" + heding[40]);
                if (fechax != "") writer.WriteElementString("PrimaryBirthDt", fechax);


                // The spouse parts are read from heding 47, 48 and 49 in rising order, while the
                // primary's came from 42, 41 and 40 in falling order, so the two converters
                // receive their parts in opposite slot orders. Like the primary date,
                // SpouseBirthDt is left out only when the result is empty, whatever the filing
                // status.
                fechax = heding[47] + "-" + heding[48] + "-" + heding[49];
                // The spouse date goes through a different converter that also takes base.Ano.
                fechax = fc.fConviertedd_mm_YYaCCYY_MM_DDE(fechax, base.Ano);

                if (fechax!="")
                writer.WriteElementString("SpouseBirthDt", fechax);

                clave = dataextra.IRSIbajustadoPreviosyIRS;
                // For a type-"1" preparer without setup flag 16, the prior-year AGI is blanked
                // before formatting.
                if (TipopreparadorEsp1ind2 == "1" && DataSetup[16] != "1")
                {
                    clave = "";
                }               
                // The element is written on every return. When the AGI was blanked for a type-"1"
                // preparer, Formatint2 receives "" and its output becomes the content. Example:
                // preparer type "1", setup slot 16 empty and a prior AGI on file still send ""
                // here, while the same preparer with slot 16 "1" sends the stored AGI.
                writer.WriteElementString("PrimaryPriorYearAGIAmt", c.Formatint2(clave));

                clave = dataextra.IRSIbajustadoPreviosyConyIRS;
                if (TipopreparadorEsp1ind2 == "1" && DataSetup[16] != "1")
                {
                    clave = "";
                }                
                writer.WriteElementString("SpousePriorYearAGIAmt", c.Formatint2(clave));


                // Unlike the AGI amounts, the prior-year PINs are not blanked for a type-"1"
                // preparer; whether they appear depends only on Efiledataextra returning a
                // non-empty value for each person. A return with status "1" can therefore still
                // carry SpousePriorYearPIN when a spouse value is on file.
                clave = dataextra.IRSpinselfselectIRS;
                // A prior-year PIN is written only when one is on file.
                if (dataextra.IRSpinselfselectIRS!="")
                    writer.WriteElementString("PrimaryPriorYearPIN", clave);

                clave = dataextra.IRSpinselfselectconyIRS;
                if (dataextra.IRSpinselfselectconyIRS!="")
                    writer.WriteElementString("SpousePriorYearPIN", clave);

                writer.WriteEndElement();
                
                clave = "";
                if (clave != "")
                {
                    writer.WriteElementString("IdentityProtectionPIN", clave);
                }

                // Later checks win. Setup flag 16 overrides preparer type "1", which overrides the
                // self-select default. The same order applies to JuratDisclosureCd.
                clave = "Self-Select On-Line";
                if (TipopreparadorEsp1ind2 == "1")
                {
                    clave = "Practitioner";
                }
                if (DataSetup[16] == "1")
                {
                    clave = "Self-Select Practitioner";
                }
                // Example: preparer type "1" with setup slot 16 "1" gives "Self-Select
                // Practitioner" here and "Self Select PIN By ERO" below; type "1" alone gives
                // "Practitioner" and "Practitioner PIN"; any other type with slot 16 empty keeps
                // both self-select defaults. Slot 16 alone, with another preparer type, still
                // produces the self-select practitioner pair.
                writer.WriteElementString("PINTypeCd", clave);

                clave = "Online Self Select PIN";
                if (TipopreparadorEsp1ind2 == "1")
                {
                    clave = "Practitioner PIN";
                }
                if (DataSetup[16] == "1")
                {
                    clave = "Self Select PIN By ERO";
                }
                writer.WriteElementString("JuratDisclosureCd", clave);


                clave = "";
                // Type-"1" preparers record the ERO as the one who entered the primary PIN.
                clave = "Taxpayer";
                if (TipopreparadorEsp1ind2 == "1")
                {
                    clave = "ERO";
                }
                if (clave != "")
                {
                    writer.WriteElementString("PrimaryPINEnteredByCd", clave);
                }


                if (Queplanillaes=="1040"&&ParentGuardianLegallyResponsible)
                {
                    writer.WriteStartElement("ParentGrdnLegalResponsibleGrp");

                    clave = "PARENT FOR MINOR CHILD";
                    clave = "GUARDIAN FOR MINOR CHILD";
                    clave = "LEGALLY RESPONSIBLE PERSON FOR MINOR CHILD";
                    clave = "POWER OF ATTORNEY FOR MINOR CHILD";
                    clave = "ERO FOR MINOR CHILD";
                    writer.WriteElementString("MinorChildSignedByCd", clave);
                    clave = clave.TrimStart();
                    clave = clave.TrimEnd();
                    writer.WriteElementString("PersonNm", clave);

                    writer.WriteEndElement();

                }
                
                clave = "";
                // The same Taxpayer or ERO choice as PrimaryPINEnteredByCd, cleared below unless
                // the status is "2". Example: preparer type "1" on a status "3" return picks
                // "ERO", then clears it, so SpousePINEnteredByCd is left out even though the
                // spouse schedules may still be written for that return.
                clave = "Taxpayer";
                if (TipopreparadorEsp1ind2 == "1")
                {
                    clave = "ERO";
                }
                // Spouse PIN, signature PIN and signature date are written only for filing status
                // "2".
                if (estadopersonalfinalano != "2")
                {
                    clave = "";
                }
                if (clave != "")
                {
                    writer.WriteElementString("SpousePINEnteredByCd", clave);
                }


                // The primary signature PIN comes from status-record slot 32, and the spouse PIN
                // from slot 30.
                clave = data1040cb[32];
                if (clave != "")
                {
                    writer.WriteElementString("PrimarySignaturePIN", clave);
                }

                clave = "";
                clave = "";
                // The spouse signature PIN is read before the status test and then cleared, so
                // status slot 30 is ignored on any return whose status is not "2", even when it
                // holds a value. For a joint return the PIN is written as stored, with no length
                // or digit check.
                clave = data1040cb[30];
                if (estadopersonalfinalano != "2")
                {
                    clave = "";
                }
                if (clave != "")
                {
                    writer.WriteElementString("SpouseSignaturePIN", clave);
                }

                fechax = "";
                // The same date is reused for the spouse signature below.
                fechax = fc.fechahuyEfile();
                if (fechax != "")
                {
                    writer.WriteElementString("PrimarySignatureDt", fechax);
                }

                // The primary signature date is still held in fechax; clearing it for any status
                // other than "2" is what keeps SpouseSignatureDt out. For a joint return both
                // signature dates are identical because they come from one helper call.
                if (estadopersonalfinalano != "2")
                {
                    fechax = "";
                }
                if (fechax != "")
                {
                    writer.WriteElementString("SpouseSignatureDt", fechax);
                }

                
                clave = Queplanillaes;
                // The return type code is always "1040PR", whatever Queplanillaes holds.
                clave = "1040PR";
                writer.WriteElementString("ReturnTypeCd",clave);

                // Filer holds the SSNs, the combined name line, the name controls, the address and
                // the phone. Inside it intercambiaconyuge changes only which heding SSN is written
                // as primary and which as spouse; the name line and name controls are built the
                // same way whatever the swap flag holds.
                writer.WriteStartElement("Filer");
                // intercambiaconyuge swaps which heding SSN is written as the primary and which as the
                // spouse.
                if (intercambiaconyuge)
                {
                    // Example: with status slot 12 "1", heding 46 becomes PrimarySSN and heding 28
                    // becomes SpouseSSN. SpouseSSN is left out only when the chosen value is "",
                    // so a swapped return with an empty heding 28 has no SpouseSSN, and an
                    // unswapped status "1" return with heding 46 filled still has one.
                    clave =heding[46];
                }
                else
                {
                    clave =heding[28] ;
                }
                // Dashes are removed from SSNs throughout.
                writer.WriteElementString("PrimarySSN", clave.Replace("-",""));
                if (intercambiaconyuge)
                {
                    clave =heding[28];
                }
                else
                {
                    clave =  heding[46];
                }
                if (clave!="")
                writer.WriteElementString("SpouseSSN", clave.Replace("-",""));

                // For any status other than "1", NameLine1Txt holds both names. Example: first
                // "ANA", initial "M", last "RUIZ", spouse "LUIS", last "RUIZ" gives "ANA M<RUIZ &
                // LUIS<RUIZ".
                if (estadopersonalfinalano != "1")
                {
                    clave = heding[24];
                    if (heding[23].Length>0)
                    clave=clave+" "+heding[23];
                    // The "<" marks where each last name begins inside the line. The joint name
                    // always starts with the heding 22 to 24 person and ends with the heding 43,
                    // 59, 44, 45 person, even when intercambiaconyuge swaps the SSNs. An empty
                    // heding 43 still leaves " & " before the spouse's "<", as in "ANA<RUIZ &
                    // <DIAZ".
                    clave = clave + "<" + heding[22];
                    if(heding[29].Length>0)
                    clave = clave + "-" + c.quitaPunto(heding[29]);
                   string clave2 = " & "+heding[43];
                   if(heding[59].Length>0)
                   clave2 = clave2 +" "+ heding[59];
                    clave2 = clave2 + "<" + heding[44];
                    if (heding[45].Length > 0)
                        clave2 = clave2 + "-" + c.quitaPunto(heding[45]);
                    clave = clave + clave2;
                }
                else
                {
                    clave = heding[24];
                    if (heding[23].Length > 0)
                        clave = clave + " " + heding[23];
                    clave = clave + "<" + heding[22];
                    // For status "1" the value in heding 29 is appended as entered, while the
                    // joint branch above passes both heding 29 and heding 45 through quitaPunto
                    // first, so the same input can appear with or without periods depending on the
                    // filing status.
                    if (heding[29].Length > 0)
                        clave = clave + "-" + heding[29];
                }
               
                // One pass only, so a run of four spaces still leaves two.
                clave = clave.Replace("  ", " ");
                clave = clave.TrimStart();
                clave = clave.TrimEnd();
                // NameLine1Txt is cut to 35 characters. The end of a long joint name, usually the
                // spouse part, is lost.
                if (clave.Length > 35)
                {
                    clave = clave.Substring(0, 35);  
                }
                writer.WriteElementString("NameLine1Txt", clave);

               

                clave = IRSNumerodeControlNombre;
                // Name controls come from the two properties and are not touched by
                // intercambiaconyuge, so after a swap PrimaryNameControlTxt still carries whatever
                // was assigned to IRSNumerodeControlNombre; nothing here matches them to the
                // swapped SSNs. PrimaryNameControlTxt is written even when the property is empty.
                writer.WriteElementString("PrimaryNameControlTxt", clave);

                clave = IRSNumerodeControlNombreConyu;
                // SpouseNameControlTxt depends only on the property being non-empty, not on the
                // filing status, so a status "1" return gets the element whenever the property
                // holds a value from the caller.
                if (clave!="")
                writer.WriteElementString("SpouseNameControlTxt", clave);

                clave = "";
                if (!ExtranjeroSi)
                {
                    writer.WriteStartElement("USAddress");
                    // The address line is trimmed and has special characters and periods removed
                    // before writing.
                    writer.WriteElementString("AddressLine1Txt",c.quitacaracteresEspecialesypunto( heding[4].Trim()));
                    if (clave.Trim() != "")
                        writer.WriteElementString("AddressLine2Txt", c.quitacaracteresEspecialesypunto(heding[5]));
                    // City comes from heding 76, state from heding 74, and the ZIP from heding 6
                    // joined with the extension in heding 83. Only the first address line passes
                    // through quitacaracteresEspecialesypunto; city and state are written as
                    // stored, with no emptiness test, so blank values give empty elements.
                    writer.WriteElementString("CityNm", heding[76]);
                    writer.WriteElementString("StateAbbreviationCd", heding[74]);
                    // ZIP and extension are joined with "-" and formatted by FormatZZIRS.
                    writer.WriteElementString("ZIPCd", c.FormatZZIRS( heding[6]+"-"+heding[83]));
                    writer.WriteEndElement();
                }                   
                else
                {
                    clave = "";
                    writer.WriteStartElement("ForeignAddress");
                    writer.WriteElementString("AddressLine1Txt",c.quitacaracteresEspecialesypunto( clave));
                    if (clave.Trim() != "")
                        writer.WriteElementString("AddressLine2Txt", c.quitacaracteresEspecialesypunto(clave));
                    if (clave.Trim() != "")
                        writer.WriteElementString("CityNm", clave);
                    if (clave.Trim() != "")
                        writer.WriteElementString("ProvinceOrStateNm", clave);
                    writer.WriteElementString("CountryCd", clave);
                    if (clave.Trim() != "")
                        writer.WriteElementString("ForeignPostalCd", clave);
                    writer.WriteEndElement();
                }
                if (!ExtranjeroSi)
                {
                    // The phone is area code plus number, with dashes removed. It is written only
                    // when not blank.
                    clave = heding[1]+heding[25];
                    if (clave.Trim() != "")
                    writer.WriteElementString("PhoneNum", clave.Replace("-",""));
                }
                else
                {
                    clave = heding[1]+heding[25];
                    if (clave.Trim() != "")
                    writer.WriteElementString("ForeignPhoneNum", clave);
                }


                // Ends Filer. The paid preparer group, OnlineFilerInformation,
                // AdditionalFilerInformation and FilingSecurityInformation that follow are
                // siblings of Filer inside ReturnHeader, each gated by its own flag or by none.
                writer.WriteEndElement();

                // The paid preparer group is written only for preparer type "1".
                if (TipopreparadorEsp1ind2 == "1")

                {
                    writer.WriteStartElement("PaidPreparerInformationGrp");

                    clave = "";
                    // The preparer signature date is fetched again here rather than reused from
                    // PrimarySignatureDt. SignatureDt is left out when the helper returns "",
                    // while the rest of the group is still written in full.
                    clave = fc.fechahuyEfile();

                    if (clave != "")
                    {
                        writer.WriteElementString("SignatureDt", clave);
                    }

                    // Setup slot 16 drives SelfEmployedInd together with the PIN type codes, the
                    // practitioner PIN group and the AGI blanking above, so one setup value
                    // changes several elements of the header at once and they stay consistent with
                    // each other.
                    if (DataSetup[16] == "1")
                    {
                        writer.WriteElementString("SelfEmployedInd", "X");
                    }

                    
                    // PTIN takes precedence. The preparer SSN from setup slot 30 is written only
                    // when PTIN is empty.
                    if (base.PTIN !="")
                    {
                        writer.WriteElementString("PTIN", base.PTIN);
                    }
                    else
                    {
                        clave = DataSetup[30];
                        // Setup slot 30 is written without an emptiness test, so a blank PTIN
                        // combined with a blank slot 30 gives an empty PreparerSSN rather than
                        // leaving both identifiers out of the group.
                        writer.WriteElementString("PreparerSSN", clave.Replace("-", ""));
                    }

                    // The firm EIN from setup slot 8 is written on every paid preparer group, even
                    // when empty, with dashes removed like the SSNs.
                    clave = DataSetup[8];
                    writer.WriteElementString("PreparerFirmEIN",clave.Replace("-",""));

                    // Preparer name from setup slots 1, 2, 6 and 7, joined with single spaces.
                    // When all are empty the result is three spaces, which the trims reduce to "",
                    // so the element is skipped.
                    clave = DataSetup[1] + " " + DataSetup[2] + " " + DataSetup[6] + " " + DataSetup[7];
                    if (clave == "   ")
                    {
                        clave = clave.Trim();
                    }
                    clave = clave.TrimStart();
                    clave = clave.TrimEnd();
                    if (clave.Trim() != "")
                    writer.WriteElementString("PreparerPersonNm", clave);


                    clave=DataSetup[3];
                    writer.WriteStartElement("PreparerFirmName");
                    // The firm name is trimmed, then one pass of double-space collapse runs.
                    // Example: "A    B" with four spaces becomes "A  B". The name is written even
                    // when empty, inside its own PreparerFirmName wrapper, so that wrapper is
                    // always present in the group.
                    clave  = clave.Trim();
                    clave = clave.Replace("  ", " ");
                    writer.WriteElementString("BusinessNameLine1Txt", clave);
                    writer.WriteEndElement();


                    if (!ExtranjeroSi)
                    {
                        writer.WriteStartElement("PreparerUSAddress");
                        clave = DataSetup[4].Trim();
                        writer.WriteElementString("AddressLine1Txt", c.quitacaracteresEspecialesypunto(clave));
                        clave = DataSetup[10].Trim();
                        if (clave != "")
                            writer.WriteElementString("AddressLine2Txt", c.quitacaracteresEspecialesypunto(clave));
                        clave = DataSetup[11];
                        writer.WriteElementString("CityNm", clave);
                        clave = DataSetup[13];
                        writer.WriteElementString("StateAbbreviationCd", clave);
                        // Preparer ZIP from setup slots 14 and 21.
                        clave = DataSetup[14] +"-"+ DataSetup[21];
                        writer.WriteElementString("ZIPCd", c.FormatZZIRS(clave));
                        writer.WriteEndElement();
                    }
                    else
                    {


                        writer.WriteStartElement("PreparerForeignAddress");

                        writer.WriteElementString("AddressLine1Txt",c.quitacaracteresEspecialesypunto( clave));
                        if (clave.Trim() != "")
                            writer.WriteElementString("AddressLine2Txt", c.quitacaracteresEspecialesypunto(clave));
                        writer.WriteElementString("CityNm", clave);
                        writer.WriteElementString("ProvinceOrStateNm", clave);
                        writer.WriteElementString("CountryCd", clave);
                        if (clave.Trim() != "")
                            writer.WriteElementString("ForeignPostalCd", clave);
                        writer.WriteEndElement();
                    }

                    if (!ExtranjeroSi)
                    {
                        // The preparer phone comes from setup slot 5 with dashes removed, and the
                        // email below from setup slot 9; each is left out when blank, so these two
                        // are the only optional contact fields in the group.
                        clave = DataSetup[5];
                        if (clave.Trim() != "")
                        writer.WriteElementString("PhoneNum", clave.Replace("-", ""));
                    }
                    else
                    {
                        if (clave.Trim() != "")
                        writer.WriteElementString("ForeignPhoneNum", clave);
                    }

                    clave = DataSetup[9];
                    if (clave.Trim() != "")
                        writer.WriteElementString("EmailAddressTxt", clave);

                    writer.WriteEndElement();


                }

                // Reset on every call so the flag reflects only this return's payment record.
                Chekepago = false;
                // Chekepago can only become true inside this block, so when Planillaconpago is
                // false it ends the call false even if the payment record marks a check. Code
                // reading Chekepago after the call therefore sees the value for this return only.
                if (Planillaconpago)
                {
                    writer.WriteStartElement("OnlineFilerInformation");
                   
                    // Payment record slot 51 set to "1" means payment by check, not by bank draft.
                    if (data1040v[51] == "1")
                    {
                        Chekepago = true;
                    }

                    if (Chekepago)
                    {
                        writer.WriteElementString("CheckCd", "Check");
                    }
                    else
                    {
                        clave = data1040v[2];
                        if (clave != "")
                            writer.WriteElementString("RoutingTransitNum", clave);

                    }

                    clave = data1040v[1];
                    if (clave != "")
                        writer.WriteElementString("DepositorAccountNum", clave);
                    writer.WriteEndElement();
                    
                }

                // AdditionalFilerInformation is written on every return; only its creation group
                // depends on DataadicionalopagoCreado, while AtSubmissionFilingGrp and its
                // RefundDisbursementGrp inside it are unconditional.
                writer.WriteStartElement("AdditionalFilerInformation");
                if (DataadicionalopagoCreado)
                {
                    writer.WriteStartElement("AtSubmissionCreationGrp");

                    // Routing and account come from client-record slots 30 and 31. The capture
                    // time is written only when an account number is present.
                    clave = data1040[30];
                    if (clave != "")
                        writer.WriteElementString("RoutingTransitNum", clave);

                    clave = data1040[31];
                    if (clave != "")
                        writer.WriteElementString("DepositorAccountNum", clave);
                    if (clave != "")
                        writer.WriteElementString("BankAccountDataCapturedTs", fc.fechahuyJUlian());

                    if (!ExtranjeroSi)
                    {
                        // The test runs on the raw concatenation while the written value has
                        // dashes removed, so a cell entry made only of dashes passes the test and
                        // is written empty. The same heding 2 and 26 pair is written again inside
                        // AtSubmissionFilingGrp below.
                        clave = heding[2] + heding[26];
                        if (clave != "")
                            writer.WriteElementString("CellPhoneNum", heding[2].Replace("-", "") + heding[26].Replace("-", ""));
                    }
                    else
                    {
                        clave = heding[2] + heding[26];
                        if (clave != "")
                        writer.WriteElementString("ForeignCellPhoneNum", clave);
                    }
                    // EmailAddressTxt is written here with no emptiness test, from the trimmed
                    // heding 27 passed through formatearEmail, so an empty email still produces
                    // the element with whatever that helper returns.
                    writer.WriteElementString("EmailAddressTxt", c.formatearEmail(heding[27].Trim()));
                    writer.WriteEndElement();
                }


                clave = "";
                if (clave != "")
                {
                    writer.WriteStartElement("PrimDrvrLcnsOrStateIssdIdGrp");
                    if (clave != "")
                        writer.WriteElementString("DrvrLcnsOrStateIssdIdNum", clave);
                    if (clave != "")
                        writer.WriteElementString("DrvrLcnsOrStateIssdIdStCd", clave);
                    if (clave != "")
                        writer.WriteElementString("DrvrLcnsOrStateIssdIdExprDt", clave);
                    if (clave != "")
                        writer.WriteElementString("DrvrLcnsOrStateIssdIdIssDt", clave);
                    writer.WriteEndElement();
                }

                if (clave != "")
                {
                    writer.WriteStartElement("SpsDrvrLcnsOrStateIssdIdGrp");
                    if (clave != "")
                        writer.WriteElementString("DrvrLcnsOrStateIssdIdNum", clave);
                    if (clave != "")
                        writer.WriteElementString("DrvrLcnsOrStateIssdIdStCd", clave);
                    if (clave != "")
                        writer.WriteElementString("DrvrLcnsOrStateIssdIdExprDt", clave);
                    if (clave != "")
                        writer.WriteElementString("DrvrLcnsOrStateIssdIdIssDt", clave);
                    writer.WriteEndElement();
                }

                writer.WriteStartElement("AtSubmissionFilingGrp");
                // Slot 26 holds the refund amount. A positive refund adds RefundProductElectionInd
                // "0".
                long ffr31 = c.tranformacadealong(data1040[26]);
                if (ffr31 > 0)
                {
                    clave = "0";
                    writer.WriteElementString("RefundProductElectionInd", clave);
                }

                writer.WriteStartElement("RefundDisbursementGrp");
                clave = "0";
                clave = "0";
                ffr31 = c.tranformacadealong(data1040[28]);
                if (ffr31 > 0)
                {
                    clave = "0";
                }
              
                // Disbursement code: "2" when there is a refund and both routing (slot 30) and
                // account (slot 31) convert to non-zero, "3" when either converts to 0, and "0"
                // with no refund. Example: refund 500, routing "021000021", account "" gives "3".
                ffr31 = c.tranformacadealong(data1040[26]);
                if (ffr31 > 0)
                {
                    clave = "2";
                    ffr31 = c.tranformacadealong(data1040[30]);
                    if (ffr31 == 0) clave = "3";
                    ffr31 = c.tranformacadealong(data1040[31]);
                    if (ffr31 == 0) clave = "3";
                    
                }

                writer.WriteElementString("RefundDisbursementCd", clave);
                // Routing and account are repeated after the code, raw and only when present. The
                // same slots were already written in AtSubmissionCreationGrp and are written once
                // more, through Formatint2, near the end of IRS1040SSPR, so one client value
                // appears up to three times.
                clave = data1040[30];
                if (clave != "")
                {
                    writer.WriteElementString("RoutingTransitNum", clave);
                }
                clave = data1040[31];
                if (clave != "")
                {
                    writer.WriteElementString("DepositorAccountNum", clave);
                }
                clave = "";

                if (clave != "")
                {
                    writer.WriteElementString("RefundProductCIPCd", clave);
                }

                clave = "2";
                writer.WriteEndElement();


                clave = "";
                // Cell phone is area code plus number with dashes removed.
                clave = heding[2].Replace("-", "") + heding[26].Replace("-", "");                
                if (!ExtranjeroSi)
                {                    
                    // Unlike the creation group, this test runs on the already stripped value, so
                    // a dash-only entry is left out here. The foreign branch writes the stripped
                    // value as well, since the dashes were removed when clave was built above.
                    if (clave != "")
                    writer.WriteElementString("CellPhoneNum", clave.Replace("-", ""));
                }
                else
                {
                    if (clave != "")
                    writer.WriteElementString("ForeignCellPhoneNum", clave);
                }

                clave = "";

                if (clave != "")
                {
                    writer.WriteElementString("EmailAddressTxt", clave);
                }

                clave = "";

                writer.WriteEndElement();



                if (TrustedCustomerGrp)
                {
                    writer.WriteStartElement("TrustedCustomerGrp");
                    clave = "0";
                    clave = "1";
                    clave = "2";
                    clave = "3";
                    clave = "";
                    if (clave != "")
                    {
                        writer.WriteElementString("TrustedCustomerCd", clave);
                    }
                    
                    clave = "00";
                    clave = "01";
                    clave = "02";
                    clave = "03";
                    clave = "04";
                    clave = "05";
                    clave = "06";
                    clave = "07";
                    clave = "08";
                    clave = "09";
                    clave = "10";
                    clave = "11";
                    if (clave != "")
                    {
                        writer.WriteElementString("OOBSecurityVerificationCd", clave);
                    }
                    clave = "0";
                    clave = "1";

                    if (clave != "")
                    {
                        writer.WriteElementString("LastSubmissionRqrOOBCd", clave);
                    }

                    clave = "";
                    if (clave != "")
                    {
                        writer.WriteElementString("IdentityAssuranceLevelCd", clave);
                    }

                    if (clave != "")
                    {
                        writer.WriteElementString("FederatedAssuranceLevelCd", clave);
                    }

                    clave = "0";
                    clave = "1";
                    clave = "2";
                    if (clave != "")
                    {
                        writer.WriteElementString("PaymentDeclinedReasonCd", clave);
                    }

                    if (clave != "")
                    {
                        writer.WriteElementString("ProfileUserNameChangeInd", "X");
                    }
                    if (clave != "")
                    {
                        writer.WriteElementString("ProfilePasswordChangeInd", "X");
                    }
                    if (clave != "")
                    {
                        writer.WriteElementString("ProfileEmailAddressChangeInd", "X");
                    }
                    if (clave != "")
                    {
                        writer.WriteElementString("ProfileCellPhoneNumChangeInd", "X");
                    }

                    writer.WriteEndElement();
                }

                // Ends AdditionalFilerInformation, which was opened before
                // AtSubmissionCreationGrp. FilingSecurityInformation follows as its sibling inside
                // ReturnHeader.
                writer.WriteEndElement();



                FilingSecurityInformation = true;
                if (FilingSecurityInformation) 
                {
                    // The creation and filing groups carry the same IP address, device id and
                    // DeviceTypeCd "0", because both read the same two properties and the same
                    // constant within one call. Set Ipadresrecorded and DeviceIdIrs before calling
                    // Guarda_1040, or both groups get empty values.
                    writer.WriteStartElement("FilingSecurityInformation");

                    writer.WriteStartElement("AtSubmissionCreationGrp");

                    writer.WriteStartElement("IPAddress");
                    writer.WriteElementString("IPv4AddressTxt", Ipadresrecorded);
                    writer.WriteEndElement();

                    if (clave != "")
                    {
                        writer.WriteElementString("IPPortNum", clave);
                    }
                   
                    writer.WriteElementString("DeviceId", DeviceIdIrs);

                    clave = "0";
                    writer.WriteElementString("DeviceTypeCd", clave);

                    clave = "";
                    if (clave != "")
                    {
                        writer.WriteElementString("UserAgentTxt", clave);
                    }
                    if (clave != "")
                    {
                        writer.WriteElementString("BrowserLanguageTxt", clave);
                    }
                    if (clave != "")
                    {
                        writer.WriteElementString("PlatformTxt", clave);
                    }
                    if (clave != "")
                    {
                        writer.WriteElementString("TimeZoneOffsetNum", clave);
                    }

                    if (clave != "")
                    {
                        writer.WriteElementString("SystemTs", clave);
                    }

                    writer.WriteEndElement();


                    writer.WriteStartElement("AtSubmissionFilingGrp");

                    writer.WriteStartElement("IPAddress");
                    writer.WriteElementString("IPv4AddressTxt", Ipadresrecorded);
                    writer.WriteEndElement();

                    if (clave != "")
                    {
                        writer.WriteElementString("FinalIPPortNum", clave);
                    }


                    writer.WriteElementString("DeviceId", DeviceIdIrs);

                    clave = "0";
                    writer.WriteElementString("DeviceTypeCd", clave);

                    clave = "";
                    if (clave != "")
                    {
                        writer.WriteElementString("UserAgentTxt", clave);
                    }
                    if (clave != "")
                    {
                        writer.WriteElementString("BrowserLanguageTxt", clave);
                    }
                    if (clave != "")
                    {
                        writer.WriteElementString("PlatformTxt", clave);
                    }
                    if (clave != "")
                    {
                        writer.WriteElementString("TimeZoneOffsetNum", clave);
                    }

                    if (clave != "")
                    {
                        writer.WriteElementString("SystemTs", clave);
                    }

                    writer.WriteEndElement();


                    if (clave != "")
                    {
                        writer.WriteElementString("FederalOriginalSubmissionId", clave);
                    }

                    if (clave != "")
                    {
                        writer.WriteElementString("FederalOriginalSubmissionIdDt", clave);
                    }

                    clave = "I";
                    clave = "P";
                    clave = "O";

                    // Only the last of the three assignments reaches this test, so
                    // FilingLicenseTypeCd is written as "O" on every return.
                    if (clave != "")
                    {
                        writer.WriteElementString("FilingLicenseTypeCd", clave);
                    }

                    clave = "";
                    if (clave != "")
                    {
                        writer.WriteElementString("TotalPreparationSubmissionTs", clave);
                    }

                    // Active preparation time is always written as "30".
                    writer.WriteElementString("TotActiveTimePrepSubmissionTs", "30");

                    clave = "0";
                    clave = "1";
                    clave = "2";
                    clave = "3";
                    clave = "4";
                    clave = "5";
                    clave = "6";
                    clave = "7";



                    clave = "";
                    if (clave != "")
                    {
                        writer.WriteElementString("AuthenticationReviewCd", clave);
                    }

                    clave = "";
                    // The control number maps EFIN digits to letters (0→a, 1→c, 2→d, 3→f, 4→g,
                    // 5→j, 6→k, 7→l, 8→m; 9 stays). The letters hold no digits, so the order of
                    // the replacements does not matter.
                    string numerodecontrol = EFIN.Replace("0", "a");
                     numerodecontrol = numerodecontrol.Replace("1", "c");
                     numerodecontrol = numerodecontrol.Replace("2", "d");
                     numerodecontrol = numerodecontrol.Replace("3", "f");
                     numerodecontrol = numerodecontrol.Replace("4", "g");
                     numerodecontrol = numerodecontrol.Replace("5", "j");
                     numerodecontrol = numerodecontrol.Replace("6", "k");
                     numerodecontrol = numerodecontrol.Replace("7", "l");
                     numerodecontrol = numerodecontrol.Replace("8", "m");
                     // Ano, then the mapped EFIN, then the PTIN.
                     clave = Ano + numerodecontrol + PTIN;

                    
                    // Kept to exactly 14 characters: longer values are cut and shorter ones padded
                    // with leading zeros. Example: Ano "2021", EFIN "123456", PTIN "" gives
                    // "2021cdfgjk", then "00002021cdfgjk", then "YZ00002021cdfgjk".
                    if (clave.Length > 14)
                    {
                        // Example with a long PTIN: Ano "2021" plus mapped EFIN "cdfgjk" is 10
                        // characters, so only the first four PTIN characters survive the cut to
                        // 14, and PadLeft then adds nothing because the value is already 14 long.
                        clave = clave.Substring(0, 14);
                    }

                    clave = clave.PadLeft(14, '0');
                    clave = "YZ" + clave;
                    writer.WriteElementString("VendorControlNum", clave);

                    clave = "";
                    if (clave != "")
                    {
                        writer.WriteElementString("AuthenticationReviewTxt", clave);
                    }


                    writer.WriteEndElement();
                }


                clave = "";
                if (clave == "X")
                {
                    writer.WriteElementString("Form8283PaperDocumentInd", clave);
                }

                clave = "";
                if (clave == "X")
                {
                    writer.WriteElementString("Form8858PaperDocumentInd", clave);
                }

                clave = "";
                clave = "";
                if (clave == "X")
                {
                    writer.WriteElementString("Form8332PaperDocumentInd", clave);
                }
                clave = "";
                if (clave == "X")
                {
                    writer.WriteElementString("Form3468PaperDocumentInd", clave);
                }

                clave = "";
                if (clave == "X")
                {
                    writer.WriteElementString("Form3115PaperDocumentInd", clave);
                }
                clave = "";
                if (clave == "X")
                {
                    writer.WriteElementString("Form5713PaperDocumentInd", clave);
                }

                clave = "";
                if (clave == "X")
                {
                    writer.WriteElementString("Form1098CPaperDocumentInd", clave);
                }

                clave = "";
                if (clave == "X")
                {
                    writer.WriteElementString("Form8885PaperDocumentInd", clave);
                }

                clave = "";
                if (clave == "X")
                {
                    writer.WriteElementString("Form8864PaperDocumentInd", clave);
                }

                clave = "";
                if (clave == "X")
                {
                    writer.WriteElementString("Form4136PaperDocumentInd", clave);
                }
                clave = "";
                if (clave == "X")
                {
                    writer.WriteElementString("POAPaperDocumentInd", clave);
                }
                clave = "";
                clave = "";
                if (clave == "X")
                {
                    writer.WriteElementString("Form8949PaperDocumentInd", clave);
                }

                clave = "";

                
                // Ends ReturnHeader. The W2 and 8867 records are read next, before ReturnData is
                // opened, because the document count and the W2 reference ids are attributes and
                // must be written right after their start tags, before any child content.
                writer.WriteEndElement();
                // When the W2 record exists this array is replaced by one sized to the marker
                // count; otherwise it keeps its ten empty slots and no id is read from it, since
                // the W2 document loop after the main form also requires dataw2.
                string[] idsw2 = new string[10];
                string listaidsw2 = "";
                // The W2 record is the only one read with decryption. The flag is switched off
                // again right after the read.
                c.encripta = true;
                string [] dataw2 = c.BinRecordLectorI(clienteid + W2data, Servidor);
                c.encripta = false;
                // con3 serves three purposes in turn: marker count in the first pass, fill index
                // in the second, and, once the second pass ends, the W2 part of documentCnt.
                int con3 = 0;

                if (dataw2 != null)
                {
                    // Two passes: the first counts the DSP markers to size the id array, and the
                    // second fills it.
                    for (int i = 0; i < dataw2.Length; i++)
                    {
                        if (dataw2[i] == DSP)
                        {
                            con3 = con3 + 1;
                        }
                    }
                    idsw2 = new string[con3];
                    con3 = 0;
                    for (int i = 0; i < dataw2.Length; i++)
                    {
                        if (dataw2[i] == DSP)
                        {
                            incluyew2 = true;
                            // W2 document id: "w2", SSN characters 6–9, the current hour, minute
                            // and second, and the record index. heding[28] must hold at least 10
                            // characters, or Substring throws and the method ends in the catch.
                            idsw2[con3] = "w2" + heding[28].Substring(6, 4).Trim() + fc.horahuy().Trim() + fc.minutoshuy().Trim() + fc.Segundo() + i.ToString();
                            // Example: heding 28 "123-45-6789" gives the slice "-678", characters
                            // 6 to 9 including the dash; with helper results "10", "05" and "07"
                            // and record index 160 the id is "w2-678100507160", 15 characters, so
                            // no cut applies. An undashed nine-digit SSN is too short for the
                            // slice.
                            idsw2[con3] = idsw2[con3].Replace(" ", "").Trim();
                            // Ids over 30 characters are cut to 29.
                            if (idsw2[con3].Length > 30)
                            {
                                idsw2[con3] = idsw2[con3].Substring(0, 29).Trim();
                            };
                            // The ids are joined with single spaces into one value for the
                            // referenceDocumentId lists.
                            if (con3 > 0)
                            {
                                // Ids enter the list in marker order. The W2 document loop after
                                // the main form walks the same markers in the same order, which is
                                // what keeps each written documentId equal to its entry in this
                                // list.
                                listaidsw2 = listaidsw2 + " " + idsw2[con3];
                            }
                            else
                            {
                                listaidsw2 = listaidsw2 + idsw2[con3];
                            }
                            con3 = con3 + 1;
                        }
                    }
                }

                string id8867 = "";
                string[] data8867 = c.BinRecordLectorI(clienteid + base.Forma8867, Servidor);
                // The 8867 id is set only when its record exists. Without the record the IRS8867
                // block reads the empty array, so its questions count as unanswered.
                if (data8867 != null)
                {
                    id8867 = "datasForma8867IDnombre";
                }

                writer.WriteStartElement("ReturnData");
                // documentCnt counts the W2 documents plus one for the main form, and one for
                // the 8867 document written for preparer type "2".
                con3 = con3 + 1;
                if (TipopreparadorEsp1ind2 == "2") con3 = con3 + 1;
                // Example: three W2 markers and preparer type "2" give 3 + 1 + 1 = 5 before
                // Formatint2. The IRS8867 document is written for type "2" whether or not its
                // record exists, so counting it needs no record check.
                writer.WriteAttributeString("documentCnt", c.Formatint2(con3.ToString()));

                writer.WriteStartElement("IRS1040SSPR");
                // The TSubmissionID argument becomes the main form's documentId.
                // Guarda_Sumitionmanifest takes its own submission id argument for SubmissionId,
                // so the two files agree only when the caller passes the same value to both.
                writer.WriteAttributeString("documentId", TSubmissionID);

                writer.WriteAttributeString("softwareId", TSoftwareIdm);

                writer.WriteAttributeString("softwareVersionNum", TSoftwareVersion);

                writer.WriteAttributeString("documentName", "IRS1040SSPR");

                // The main form references the W2 ids only when at least one W2 was found.
                if (incluyew2)
                {
                    writer.WriteAttributeString("referenceDocumentId", listaidsw2);
                }
                clave = "";
                clave = "";
                if (clave == "X")
                {
                    writer.WriteElementString("PowerOfAttorneySignedByInd", clave);
                }
                clave = "";
                clave = "";
                if (clave == "X")
                {
                    
                    writer.WriteElementString("PowerOfAttorneyNm", clave);
                    
                }

                clave = "";
                // Death dates are written only when their flag slot (38 for primary, 69 for
                // spouse) is "1" and the date converts.
                if (heding[38] == "1")
                {
                    clave = "";
                    clave = fc.fConviertedd_mm_YYaCCYY_MM_DDE(heding[52] + "-" + heding[53] + "-" + heding[54], base.Ano);
                    if (clave != "")
                    {
                        writer.WriteElementString("PrimaryDeathDt", clave);
                    }

                    clave = "";
                }

                if (heding[69] == "1")
                {
                    clave = "";
                    clave = fc.fConviertedd_mm_YYaCCYY_MM_DDE(heding[141] + "-" + heding[142] + "-" + heding[143], base.Ano);
                    if (clave != "")
                    {
                        writer.WriteElementString("SpouseDeathDt", clave);
                    }

                     clave = "";
                }


                clave = "0";
                // Virtual-currency indicator: "1" when status slot 35 is "1", otherwise "0". It is
                // always written.
                if (data1040cb[35] == "1")
                {
                    clave = "1";
                }
                writer.WriteElementString("VirtualCurAcquiredDurTYInd", clave);

                clave = "";
                // The status derived near the start is written as it stands, including "" when no
                // status slot was set on a fresh object.
                writer.WriteElementString("IndividualReturnFilingStatusCd", estadopersonalfinalano);

                clave = "";
                // c.tbd formats the spouse name. It is written only when the result is not blank.
                clave = heding[43] + " " + heding[59] + " " + heding[44] + " " + heding[45];
                clave = c.tbd(clave);
                
                if (clave.Trim() != "")
                {
                    writer.WriteElementString("SpouseNm", clave);
                }


                clave = "";

                int dependientes = 0;
                c.encripta = false;
                string[] data1040dp = c.BinRecordLectorI(clienteid + dt.Forma1040DP, Servidor);
                c.encripta = false;
                if (data1040dp != null)
                {
                    for (int i = 0; i < data1040dp.Length; i++)
                    {
                        // Each dependent starts at a DSP marker. Its fields sit at fixed offsets
                        // after it: first name +2, last name +4, id +6, relationship +7, IP PIN
                        // +8.
                        if (data1040dp[i] == dt.DSP)
                        {
                            // A marker among the last eight entries makes i + 8 run past the
                            // record, and the exception ends the whole call in the catch with
                            // false. Each marker opens one QualifyingChildInfoSSPRGrp whatever its
                            // relationship, and the name and number elements are written even when
                            // empty.
                            writer.WriteStartElement("QualifyingChildInfoSSPRGrp");
                            dependientes = dependientes + 1;
                            
                            
                            clave = "";
                            clave = data1040dp[i + 2];
                            writer.WriteElementString("QualifyingChildFirstNm", clave.Trim());

                            clave = "";
                            clave = "";
                            clave = data1040dp[i + 4];
                            writer.WriteElementString("QualifyingChildLastNm", clave.Trim());

                            clave = "";
                            clave = "";
                            clave = data1040dp[i + 4];
                            clave = clave.Replace("  ", " ");
                            // Name control is the first four characters of the last name,
                            // uppercased.
                            if (clave.Length > 4)
                            {
                                // Example: last name "Rivera" gives "RIVE"; "De la Cruz" gives "DE
                                // L", since the space is kept among the four characters; "Li"
                                // stays "LI". Only one pass of double-space collapse runs before
                                // the cut, and the final Trim can shorten the control below four
                                // characters.
                                clave = clave.Substring(0, 4);
                            }
                            clave = clave.ToUpper();
                            writer.WriteElementString("QualifyingChildNameControlTxt", clave.Trim());
                            clave = "";
                            clave = "";
                            clave = data1040dp[i + 6];
                            writer.WriteElementString("QualifyingChildIdentifyingNum", clave.Replace("-","").Trim());


                            clave = "";
                            clave = "";
                            clave = data1040dp[i + 8];
                            // The dependent's IP PIN at offset 8 is written as stored, only when
                            // not empty; the identifying number above is written even when empty,
                            // with dashes and surrounding spaces removed.
                            if (clave != "")
                            writer.WriteElementString("IdentityProtectionPIN", clave);

                            clave = "";
                            bool parentescovalido=false;
                            clave = data1040dp[i + 7];
                            // The relationship is uppercased and must match one of the English or
                            // Spanish terms below exactly. Extra spaces or accents fail the match.
                            clave = clave.ToUpper();
                            if (clave == "SON")
                            {
                                parentescovalido = true;
                            }
                            if (clave == "DAUGHTER")
                            {
                                parentescovalido = true;
                            }
                            if (clave == "STEPCHILD")
                            {
                                parentescovalido = true;
                            }
                            if (clave == "FOSTER CHILD")
                            {
                                parentescovalido = true;
                            }
                            if (clave == "BROTHER")
                            {
                                parentescovalido = true;
                            }
                            if (clave == "SISTER")
                            {
                                parentescovalido = true;
                            }
                            if (clave == "STEPBROTHER")
                            {
                                parentescovalido = true;
                            }
                            if (clave == "STEPSISTER")
                            {
                                parentescovalido = true;
                            }
                            if (clave == "HALF BROTHER")
                            {
                                parentescovalido = true;
                            }
                            if (clave == "HALF SISTER")
                            {
                                parentescovalido = true;
                            }
                            if (clave == "GRANDCHILD")
                            {
                                parentescovalido = true;
                            }
                            if (clave == "NEPHEW")
                            {
                                parentescovalido = true;
                            }
                            if (clave == "NIECE")
                            {
                                parentescovalido = true;
                            }

                            if (clave == "NINO")
                            {
                                parentescovalido = true;
                            }
                            if (clave == "NINA")
                            {
                                parentescovalido = true;
                            }
                            if (clave == "HIJA DE CRIANZA")
                            {
                                parentescovalido = true;
                            }
                            if (clave == "HIJO DE CRIANZA")
                            {
                                parentescovalido = true;
                            }
                            if (clave == "NIETA")
                            {
                                parentescovalido = true;
                            }
                            if (clave == "NIETO")
                            {
                                parentescovalido = true;
                            }
                            if (clave == "HERMANA")
                            {
                                parentescovalido = true;
                            }
                            if (clave == "HERMANO")
                            {
                                parentescovalido = true;
                            }
                            if (clave == "SOBRINA")
                            {
                                parentescovalido = true;
                            }
                            if (clave == "SOBRINO")
                            {
                                parentescovalido = true;
                            }
                            if (clave == "HIJA")
                            {
                                parentescovalido = true;
                            }
                            if (clave == "HIJO")
                            {
                                parentescovalido = true;
                            }
                            if (parentescovalido)
                            {                                
                                // The uppercased term is what gets written, English or Spanish.
                                // Example: "Son" becomes "SON" and matches; "son " with a trailing
                                // space becomes "SON " and fails, so the group goes out without
                                // ChildRelationshipSSPRCd and the return is marked failed.
                                writer.WriteElementString("ChildRelationshipSSPRCd", clave);
                            }
                            
                            // An unmatched relationship leaves out ChildRelationshipSSPRCd, fails
                            // the return and lists the accepted terms. The dependent group is
                            // still written.
                            if (!parentescovalido)
                            {

                                correcto = false;
                                listadeerrores.Add("ERROR:");
                                listadeerrores.Add("DEPENDIENTES SELECCIONADOS VALIDOS: SON, DAUGHTER, STEPCHILD, FOSTER CHILD, BROTHER");
                                listadeerrores.Add(" SISTER, STEPBROTHER, STEPSISTER, HALF BROTHER, HALF SISTER, GRANDCHILD, NIECE,");
                                listadeerrores.Add(" NEPHEW, NINO, NINA, HIJO DE CRIANZA, HIJA DE CRIANZA, NIETO, NIETA");
                                listadeerrores.Add(" HERMANO, HERMANA, SOBRINO, SOBRINA, HIJO , HIJA  ");
                                listadeerrores.Add("---------------------------------");
                            }

                            clave = "";
                            writer.WriteEndElement();

                        }
                    }

                }

                clave = "0";
                // More than four dependents sets MoreDependentsInd.
                if (dependientes > 4)
                {
                    // dependientes counts every marker, including dependents whose relationship
                    // failed the match, so five markers set MoreDependentsInd even when one of
                    // them was rejected.
                    writer.WriteElementString("MoreDependentsInd", "X");
                }

                clave = "";
                clave = "";
                // Slot 17 of the primary SE tax record is written here and again as
                // SelfEmploymentTaxAmt inside the primary SelfEmploymentTaxGrp further down. The
                // spouse's SE tax record is not added in, so on a joint return this element
                // carries the primary's figure only.
                clave = data1040schedulCdatos[17];
                if (clave != "")
                {
                    writer.WriteElementString("SelfEmploymentTaxAmt", c.Formatint2(clave));
                }

                clave = "";
                clave = "";
                // Slot 18 is written as stored, without Formatint2, and carries fixed reference
                // attributes; it is left out when empty.
                clave = data1040[18];
                if (clave != "")
                {
                    writer.WriteStartElement("HouseholdEmploymentTaxAmt");
                    writer.WriteAttributeString("referenceDocumentId", "lista");
                    writer.WriteAttributeString("referenceDocumentName", "IRS1040ScheduleH");
                    writer.WriteString(clave);
                    writer.WriteEndElement();


                    clave = "";
                    
                    
                }

                clave = "";
                clave = "";
                clave = data1040[32];
                // Written even when empty. Formatint2 then decides the output value.
                writer.WriteElementString("TotalAMRRTTaxAmt", c.Formatint2(clave));

                clave = "";
                clave = data1040[61];
                
                // Slots 32 and 61 are both written through Formatint2 on every return, so these
                // two elements appear even when the client record holds nothing for them.
                writer.WriteElementString("AdvncCTCAdditionalTaxAmt", c.Formatint2(clave));

                writer.WriteStartElement("TotalTaxAdditionsGrp");                

                clave = "";
                // TotalTaxAmt from slot 19 is the only child of TotalTaxAdditionsGrp and is
                // written on every return, so the group is never empty.
                clave = data1040[19];
                writer.WriteElementString("TotalTaxAmt", c.Formatint2(clave));
                clave = "";


                writer.WriteEndElement();

                clave = "";
                clave = data1040[20];
                if (clave != "")
                {
                    writer.WriteElementString("EstimatedTaxPaymentsAmt", c.Formatint2(clave));
                }

                clave = "";
                clave = data1040[21];
                if (clave != "")
                {
                    writer.WriteStartElement("ExSocSecTaxWithheldAmt");
                    // listaidsw2 is "" when no W2 was found, so this element can carry an empty
                    // referenceDocumentId. The amount from slot 21 is written raw, not through
                    // Formatint2.
                    writer.WriteAttributeString("referenceDocumentId", listaidsw2);
                    writer.WriteAttributeString("referenceDocumentName", "IRS499W2PR");
                    writer.WriteString(clave);
                    writer.WriteEndElement();

                }

                clave = "";
                // Slots 23 and 62 are written as stored, without Formatint2, each only when not
                // empty.
                clave = data1040[23];
                if (clave != "")
                {
                    writer.WriteStartElement("HealthCoverageTaxCreditAmt");                   
                    writer.WriteString(clave);
                    writer.WriteEndElement();
                }

                clave = "";
                clave = "";
                clave = data1040[62];
                if (clave != "")
                {
                    writer.WriteStartElement("RfdblCrQlfySLFMLWagesAmt");
                    writer.WriteString(clave);
                    writer.WriteEndElement();
                }

                clave = "";
                clave = data1040[33];
                if (clave != "")
                {
                    writer.WriteStartElement("RfdblCrQlfySLFMLWagesAftrAmt");
                    // The element is gated by slot 33 but filled from slot 24, the same slot used
                    // for TotalPaymentsAmt.
                    clave = data1040[24];
                    writer.WriteString(c.Formatint2(clave));
                    writer.WriteEndElement();
                }
               
               
                clave = "";
                clave = "";
                clave = data1040[24];
                if (clave != "")
                {
                    writer.WriteStartElement("TotalPaymentsAmt");
                    writer.WriteString(c.Formatint2(clave));
                    writer.WriteEndElement();
                }

                clave = "";
                clave = data1040[25];
                if (clave != "")
                {
                    writer.WriteElementString("OverpaidAmt", c.Formatint2(clave));
                }

                clave = "";
                clave = "";
                // Slot 26 drives three outputs: this RefundAmt, RefundProductElectionInd, and the
                // disbursement code computed in the header, so a value in it also changes
                // AtSubmissionFilingGrp.
                clave = data1040[26];
                if (clave != "")
                {
                    writer.WriteElementString("RefundAmt", c.Formatint2(clave));
                }

                clave = "";
                clave = data1040[41];
                // Form8888Ind is written when slot 41 is exactly "1", with fixed reference
                // attributes and "X" as its text.
                if (clave == "1")
                {
                    writer.WriteStartElement("Form8888Ind");
                    writer.WriteAttributeString("referenceDocumentId", "idFORM8888");
                    writer.WriteAttributeString("referenceDocumentName", "IRS8888");
                    writer.WriteString("X");
                    writer.WriteEndElement();

                    clave = "";
                }

                clave = "";
                clave = data1040[30];
                if (clave != "")
                {
                    // Here routing, account type and account number pass through Formatint2, while
                    // the header groups wrote slots 30 and 31 raw, so these copies can differ from
                    // the header ones wherever Formatint2 changes the text.
                    writer.WriteElementString("RoutingTransitNum", c.Formatint2(clave));
                }

                clave = "";
                // Account type: slot 42 gives "1" and slot 43 gives "2". Slot 43 wins when both
                // are set.
                if (data1040[42] == "1")
                {
                    clave = "1";
                }
                if (data1040[43] == "1")
                {
                    clave = "2";
                }
                if (clave != "")
                {
                    writer.WriteElementString("BankAccountTypeCd", c.Formatint2(clave));
                }

                clave = "";
                clave = data1040[31];
                if (clave != "")
                {
                    writer.WriteElementString("DepositorAccountNum", c.Formatint2(clave));
                }

                clave = "";
                clave = data1040[27];
                if (clave != "")
                {
                    writer.WriteElementString("AppliedToEsTaxAmt", c.Formatint2(clave));
                }

                clave = "";
                // OwedAmt from slot 28 goes through Formatint2 and is left out when the slot is
                // empty; AppliedToEsTaxAmt above follows the same rule for slot 27.
                clave = data1040[28];
                if (clave != "")
                {
                    writer.WriteElementString("OwedAmt", c.Formatint2(clave));
                }


                clave = "0";
                if (data1040cb[2] == "1")
                {
                    clave = "1";
                }
                if (clave == "X")
                {
                    writer.WriteElementString("ThirdPartyDesigneeInd", c.Formatint2(clave));
                }

                clave = "";
                // The designee name and phone from status slots 33 and 34 are passed through
                // Formatint2 like the numeric fields, each only when not empty; the designee PIN
                // below comes from status slot 31.
                clave = data1040cb[33];
                if (clave != "")
                {
                    writer.WriteElementString("ThirdPartyDesigneeNm", c.Formatint2(clave));
                }

                clave = "";
                clave = data1040cb[34];
                if (clave != "")
                {
                    writer.WriteElementString("ThirdPartyDesigneePhoneNum", c.Formatint2(clave));
                }

                clave = "";
                clave = data1040cb[31];
                // A designee PIN over 5 characters fails the return, but the value is still
                // written.
                if (clave.Length > 5)
                {
                    correcto = false;
                     listadeerrores.Add("ERROR");
                     listadeerrores.Add("EL \"THIRD PARTY DESIGNEE PIN\" DEBERA SER NUMERICO Y DE 5 CARACTERES ");
                     listadeerrores.Add("---------------------------------");
                }
                if (clave != "")
                {
                    writer.WriteElementString("ThirdPartyDesigneePIN", c.Formatint2(clave));
                }

                clave = "";
                // Always declares that no refund product is used.
                writer.WriteElementString ("RefundProductCd","NO FINANCIAL PRODUCT");

                // ACTCBonaFideResidentsGrp is written on every return, whatever the filing status;
                // its content comes from slots 1 and 3 of the Forma10402 record, which falls back
                // to empty values when missing.
                writer.WriteStartElement("ACTCBonaFideResidentsGrp");

                clave = "";
                clave = data1040schedulAdatos[1];
                if (clave != "")
                {
                    writer.WriteElementString("ModifiedAGIAmt", c.Formatint2(clave));
                }

                clave = "";
                clave = "";
                if (clave != "")
                {
                    writer.WriteStartElement("TotalSocSecAndMedcrWithheldAmt");
                    writer.WriteAttributeString("referenceDocumentId", listaidsw2);
                    writer.WriteAttributeString("referenceDocumentName", "IRS499W2PR ");
                    writer.WriteString(c.Formatint2(clave));
                    writer.WriteEndElement();
                }



                // RefundableCTCAmt is written on every return from slot 3 and uses Formatint, not
                // Formatint2; slot 1 above is written only when present.
                clave = data1040schedulAdatos[3];
                writer.WriteElementString("RefundableCTCAmt", c.Formatint(clave));

                writer.WriteEndElement();





                // incluyeseccion is reset before each schedule test that follows, so each
                // section's decision depends only on its own record and its own test.
                bool incluyeseccion = false;
                        // The primary's cash-method farm section is written only when its gross
                        // income (slot 17) converts to non-zero.
                        if (c.tranformacadealong(data1040schedulAdatos[17]) != 0)
                        {
                            incluyeseccion = true;
                        }
                if (incluyeseccion)
                {
                    writer.WriteStartElement("FarmingProfitLoss");

                    clave = "";

                    clave = data1040schedulAdatos[4];
                    // Proprietor name and SSN come from slots 4 and 5 of the schedule record
                    // itself, not from heding, so intercambiaconyuge does not affect this section;
                    // both are written even when empty.
                    writer.WriteElementString("FarmProprietorName", clave);

                    clave = "";
                    clave = data1040schedulAdatos[5];
                    writer.WriteElementString("SSN", clave.Replace("-", ""));

                    // Income slots 6 through 17 map in order to the elements below, each left out
                    // when empty. The CCC loan and crop insurance amounts in slots 13 and 14 are
                    // written raw with a reference attribute; the others go through Formatint2.
                    writer.WriteStartElement("FarmIncomeCashMethodGrp");    
                    clave = "";
                    clave = data1040schedulAdatos[6];
                    if (clave != "")
                        writer.WriteElementString("SalesOfLvstckBghtForResaleAmt", c.Formatint2(clave));

                    clave = "";
                    clave = data1040schedulAdatos[7];
                    if (clave != "")
                        writer.WriteElementString("CostOfLvstckBghtForResaleAmt", c.Formatint2(clave));


                    clave = "";
                    clave = data1040schedulAdatos[8];
                    if (clave != "")
                        writer.WriteElementString("PurchasedProfitAmt", c.Formatint2(clave));

                    clave = "";
                    clave = data1040schedulAdatos[9];
                    if (clave != "")
                        writer.WriteElementString("SaleOfProductsRaisedAmt", c.Formatint2(clave));

                    clave = "";
                    clave = data1040schedulAdatos[10];
                    if (clave != "")
                        writer.WriteElementString("CooperativeDistributionsAmt", c.Formatint2(clave));


                    clave = "";
                    clave = data1040schedulAdatos[11];
                    if (clave != "")
                        writer.WriteElementString("CooperativeDistriTxblAmt", c.Formatint2(clave));


                    clave = "";
                    clave = data1040schedulAdatos[12];
                    if (clave != "")
                        writer.WriteElementString("AgriculturalProgramPymtAmt", c.Formatint2(clave));

                    clave = "";
                    clave = data1040schedulAdatos[13];
                    if (clave != "")
                    {
                        writer.WriteStartElement("CCCLoanReportedElectionAmt");
                        writer.WriteAttributeString("referenceDocumentId", "Listado");
                        writer.WriteAttributeString("referenceDocumentName", clave);
                        writer.WriteString(clave);
                        writer.WriteEndElement();
                        clave = "";
                    }

                    clave = "";
                    clave = data1040schedulAdatos[14];
                    if (clave != "")
                    {
                        writer.WriteStartElement("CropInsProcAndDsstrPymtAmt");
                        writer.WriteAttributeString("referenceDocumentId", "Listado");
                        writer.WriteAttributeString("referenceDocumentName", clave);
                        writer.WriteString(clave);
                        writer.WriteEndElement();
                        clave = "";
                    }

                    clave = "";
                    clave = data1040schedulAdatos[15];
                    if (clave != "")
                        writer.WriteElementString("CustomHireIncomeAmt", c.Formatint2(clave));

                    clave = "";
                    clave = data1040schedulAdatos[16];

                    if (clave != "")
                        writer.WriteElementString("OthIncmIncludingGasFuelTxCrAmt", c.Formatint2(clave));

                    clave = "";
                    clave = data1040schedulAdatos[17];
                    if (clave != "")
                        writer.WriteElementString("GrossIncomeAmt", c.Formatint2(clave));


                    writer.WriteEndElement();

                    // Expense slots 18 through 41 follow in slot order. Car and truck (18) and the
                    // two mortgage interest amounts (29 and 30) are written raw with fixed
                    // reference attributes; every other expense goes through Formatint2 and is
                    // left out when empty.
                    writer.WriteStartElement("FarmExpensesGrp");

                    clave = "";
                    clave = data1040schedulAdatos[18];
                    if (clave != "")
                    {
                        writer.WriteStartElement("CarAndTruckExpensesAmt");
                        writer.WriteAttributeString("referenceDocumentId", "Listado");
                        writer.WriteAttributeString("referenceDocumentName", "IRS4562");
                        writer.WriteString(clave);
                        writer.WriteEndElement();
                        clave = "";
                    }
                    clave = "";
                    clave = data1040schedulAdatos[19];
                    if (clave != "")
                        writer.WriteElementString("ChemicalExpenseAmt", c.Formatint2(clave));

                    clave = "";
                    clave = data1040schedulAdatos[20];
                    if (clave != "")
                        writer.WriteElementString("ConservationExpenseAmt", c.Formatint2(clave));

                    clave = "";
                    clave = data1040schedulAdatos[21];
                    if (clave != "")
                        writer.WriteElementString("CustomHireExpenseAmt", c.Formatint2(clave));

                    clave = "";
                    clave = data1040schedulAdatos[22];
                    if (clave != "")
                        writer.WriteElementString("DeprecAndSect179ExpnsDedAmt", c.Formatint2(clave));


                    clave = "";
                    clave = data1040schedulAdatos[23];
                    if (clave != "")
                        writer.WriteElementString("EmployeeBenefitProgramAmt", c.Formatint2(clave));

                    clave = "";
                    clave = data1040schedulAdatos[24];
                    if (clave != "")
                        writer.WriteElementString("FeedPurchasedExpenseAmt", c.Formatint2(clave));

                    clave = "";
                    clave = data1040schedulAdatos[25];
                    if (clave != "")
                        writer.WriteElementString("FertilizerAndLimeExpenseAmt", c.Formatint2(clave));

                    clave = "";
                    clave = data1040schedulAdatos[26];
                    if (clave != "")
                        writer.WriteElementString("FreightAndTruckingExpenseAmt", c.Formatint2(clave));

                    clave = "";
                    clave = data1040schedulAdatos[27];
                    if (clave != "")
                        writer.WriteElementString("GasolineFuelAndOilExpenseAmt", c.Formatint2(clave));

                    clave = "";
                    clave = data1040schedulAdatos[28];
                    if (clave != "")
                        writer.WriteElementString("InsuranceAmt", c.Formatint2(clave));

                    clave = "";
                    clave = data1040schedulAdatos[29];
                    if (clave != "")
                    {
                        writer.WriteStartElement("MortgageInterestPaidBanksAmt");
                        writer.WriteAttributeString("referenceDocumentId", "Listado");
                        writer.WriteAttributeString("referenceDocumentName", "ExplanationOfAdditionalInterestDeductionStatement");
                        writer.WriteString(clave);
                        writer.WriteEndElement();
                        clave = "";
                    }

                    clave = "";
                    clave = data1040schedulAdatos[30];
                    if (clave != "")
                    {
                        writer.WriteStartElement("MortgageInterestPaidOtherAmt");
                        writer.WriteAttributeString("referenceDocumentId", "Listado");
                        writer.WriteAttributeString("referenceDocumentName", "Form1098RecipientsStatement");
                        writer.WriteString(clave);
                        writer.WriteEndElement();
                        clave = "";
                    }


                    clave = "";
                    clave = data1040schedulAdatos[31];
                    if (clave != "")
                        writer.WriteElementString("LaborHiredExpenseAmt", c.Formatint2(clave));

                    clave = "";
                    clave = data1040schedulAdatos[32];
                    if (clave != "")
                        writer.WriteElementString("PensionProfitSharingPlansAmt", c.Formatint2(clave));

                    clave = "";
                    clave = data1040schedulAdatos[33];
                    if (clave != "")
                        writer.WriteElementString("MachineryAndEquipmentRentAmt", c.Formatint2(clave));

                    clave = "";
                    clave = data1040schedulAdatos[34];
                    if (clave != "")
                        writer.WriteElementString("OtherBusinessPropertyRentAmt", c.Formatint2(clave));


                    clave = "";
                    clave = data1040schedulAdatos[35];
                    if (clave != "")
                        writer.WriteElementString("RepairsAndMaintenanceAmt", c.Formatint2(clave));

                    clave = "";
                    clave = data1040schedulAdatos[36];
                    if (clave != "")
                        writer.WriteElementString("SeedAndPlantExpenseAmt", c.Formatint2(clave));

                    clave = "";
                    clave = data1040schedulAdatos[37];
                    if (clave != "")
                        writer.WriteElementString("StorageAndWarehousingExpnsAmt", c.Formatint2(clave));

                    clave = "";
                    clave = data1040schedulAdatos[38];
                    if (clave != "")
                        writer.WriteElementString("SuppliesAmt", c.Formatint2(clave));

                    clave = "";
                    clave = data1040schedulAdatos[39];
                    if (clave != "")
                        writer.WriteElementString("TaxExpenseAmt", c.Formatint2(clave));

                    clave = "";
                    clave = data1040schedulAdatos[40];
                    if (clave != "")
                        writer.WriteElementString("UtilitiesAmt", c.Formatint2(clave));

                    clave = "";
                    clave = data1040schedulAdatos[41];
                    if (clave != "")
                        writer.WriteElementString("VtrnryBreedingMedicineExpnsAmt", c.Formatint2(clave));

                    writer.WriteStartElement("OtherFarmExpensesGrp");

                    // Other farm expenses are five description and amount pairs: 42/43, 44/45,
                    // 46/47, 48/49 and 50/51. A pair is written only when its amount is present,
                    // so a description without an amount is dropped; the description goes through
                    // tbd and the amount through Formatint2.
                    clave = "";
                    clave = "";
                    clave = data1040schedulAdatos[43];
                    if (clave != "")
                    {

                        writer.WriteStartElement("OtherFarmExpense");
                        writer.WriteElementString("Desc", c.tbd(data1040schedulAdatos[42]));
                        writer.WriteElementString("Amt", c.Formatint2(clave));
                        writer.WriteEndElement();
                        clave = "";
                    }

                    clave = "";
                    clave = "";
                    clave = data1040schedulAdatos[45];
                    if (clave != "")
                    {

                        writer.WriteStartElement("OtherFarmExpense");
                        writer.WriteElementString("Desc", c.tbd(data1040schedulAdatos[44]));
                        writer.WriteElementString("Amt", c.Formatint2(clave));
                        writer.WriteEndElement();
                        clave = "";
                    }

                    clave = "";
                    clave = "";
                    clave = data1040schedulAdatos[47];
                    if (clave != "")
                    {

                        writer.WriteStartElement("OtherFarmExpense");
                        writer.WriteElementString("Desc", c.tbd(data1040schedulAdatos[46]));
                        writer.WriteElementString("Amt", c.Formatint2(clave));
                        writer.WriteEndElement();
                        clave = "";
                    }

                    clave = "";
                    clave = "";
                    clave = data1040schedulAdatos[49];
                    if (clave != "")
                    {

                        writer.WriteStartElement("OtherFarmExpense");
                        writer.WriteElementString("Desc", c.tbd(data1040schedulAdatos[48]));
                        writer.WriteElementString("Amt", c.Formatint2(clave));
                        writer.WriteEndElement();
                        clave = "";
                    }

                    clave = "";
                    clave = "";
                    clave = data1040schedulAdatos[51];
                    if (clave != "")
                    {

                        writer.WriteStartElement("OtherFarmExpense");
                        writer.WriteElementString("Desc", c.tbd(data1040schedulAdatos[50]));
                        writer.WriteElementString("Amt", c.Formatint2(clave));
                        writer.WriteEndElement();
                        clave = "";
                    }

                    writer.WriteEndElement();
                    // TotalExpensesAmt (slot 52) and NetFarmProfitLossAmt (slot 53) are copied
                    // from the record as stored; nothing here adds up the listed expenses. The net
                    // amount is written raw with a fixed passiveActivityLossLiteralCd attribute.
                    clave = "";
                    clave = data1040schedulAdatos[52];
                    if (clave != "")
                    {
                        writer.WriteElementString("TotalExpensesAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulAdatos[53];
                    if (clave != "")
                    {
                        writer.WriteStartElement("NetFarmProfitLossAmt");
                        writer.WriteAttributeString("passiveActivityLossLiteralCd", "PAL");
                        writer.WriteString(clave);
                        writer.WriteEndElement();
                        clave = "";
                    }
                    
                }

                // Reset and recomputed for the spouse cash-method record. The conversion test runs
                // whether or not incluyeconyuge is set; the section below needs both to pass.
                incluyeseccion = false;
                        if (c.tranformacadealong(data1040schedulEdatos[17]) != 0)
                        {
                            incluyeseccion = true;
                        }
                if (incluyeseccion)
                {
                    // The spouse farm section also needs incluyeconyuge, meaning filing status was "2"
                    // with status-record slot 5 set.
                    if (incluyeconyuge)
                    {

               
                    // The spouse section repeats the primary's slot map exactly, reading
                    // data1040schedulEdatos, which holds the Forma10402C record, including the
                    // five other-expense pairs and the raw totals.
                    writer.WriteStartElement("FarmingProfitLoss");

                    clave = "";

                    clave = data1040schedulEdatos[4];
                    writer.WriteElementString("FarmProprietorName", clave);

                    clave = "";
                    clave = data1040schedulEdatos[5];
                    writer.WriteElementString("SSN", clave.Replace("-", ""));

                    writer.WriteStartElement("FarmIncomeCashMethodGrp");
                    clave = "";
                    clave = data1040schedulEdatos[6];
                    if (clave != "")
                        writer.WriteElementString("SalesOfLvstckBghtForResaleAmt", c.Formatint2(clave));

                    clave = "";
                    clave = data1040schedulEdatos[7];
                    if (clave != "")
                        writer.WriteElementString("CostOfLvstckBghtForResaleAmt", c.Formatint2(clave));


                    clave = "";
                    clave = data1040schedulEdatos[8];
                    if (clave != "")
                        writer.WriteElementString("PurchasedProfitAmt", c.Formatint2(clave));

                    clave = "";
                    clave = data1040schedulEdatos[9];
                    if (clave != "")
                        writer.WriteElementString("SaleOfProductsRaisedAmt", c.Formatint2(clave));

                    clave = "";
                    clave = data1040schedulEdatos[10];
                    if (clave != "")
                        writer.WriteElementString("CooperativeDistributionsAmt", c.Formatint2(clave));


                    clave = "";
                    clave = data1040schedulEdatos[11];
                    if (clave != "")
                        writer.WriteElementString("CooperativeDistriTxblAmt", c.Formatint2(clave));

                    clave = data1040schedulEdatos[12];
                    if (clave != "")
                        writer.WriteElementString("AgriculturalProgramPymtAmt", c.Formatint2(clave));


                    clave = "";
                    clave = data1040schedulEdatos[13];
                    if (clave != "")
                    {
                        writer.WriteStartElement("CCCLoanReportedElectionAmt");
                        writer.WriteAttributeString("referenceDocumentId", "Listado");
                        writer.WriteAttributeString("referenceDocumentName", clave);
                        writer.WriteString(clave);
                        writer.WriteEndElement();
                        clave = "";
                    }

                    clave = "";
                    clave = data1040schedulEdatos[14];
                    if (clave != "")
                    {
                        writer.WriteStartElement("CropInsProcAndDsstrPymtAmt");
                        writer.WriteAttributeString("referenceDocumentId", "Listado");
                        writer.WriteAttributeString("referenceDocumentName", clave);
                        writer.WriteString(clave);
                        writer.WriteEndElement();
                        clave = "";
                    }

                    clave = "";
                    clave = data1040schedulEdatos[15];
                    if (clave != "")
                        writer.WriteElementString("CustomHireIncomeAmt", c.Formatint2(clave));

                    clave = "";
                    clave = data1040schedulEdatos[16];

                    if (clave != "")
                        writer.WriteElementString("OthIncmIncludingGasFuelTxCrAmt", c.Formatint2(clave));

                    clave = "";
                    clave = data1040schedulEdatos[17];
                    if (clave != "")
                        writer.WriteElementString("GrossIncomeAmt", c.Formatint2(clave));


                    writer.WriteEndElement();

                    writer.WriteStartElement("FarmExpensesGrp");

                    clave = "";
                    clave = data1040schedulEdatos[18];
                    if (clave != "")
                    {
                        writer.WriteStartElement("CarAndTruckExpensesAmt");
                        writer.WriteAttributeString("referenceDocumentId", "Listado");
                        writer.WriteAttributeString("referenceDocumentName", "IRS4562");
                        writer.WriteString(clave);
                        writer.WriteEndElement();
                        clave = "";
                    }
                    clave = "";
                    clave = data1040schedulEdatos[19];
                    if (clave != "")
                        writer.WriteElementString("ChemicalExpenseAmt", c.Formatint2(clave));

                    clave = "";
                    clave = data1040schedulEdatos[20];
                    if (clave != "")
                        writer.WriteElementString("ConservationExpenseAmt", c.Formatint2(clave));

                    clave = "";
                    clave = data1040schedulEdatos[21];
                    if (clave != "")
                        writer.WriteElementString("CustomHireExpenseAmt", c.Formatint2(clave));

                    clave = "";
                    clave = data1040schedulEdatos[22];
                    if (clave != "")
                        writer.WriteElementString("DeprecAndSect179ExpnsDedAmt", c.Formatint2(clave));

                    clave = data1040schedulEdatos[23];
                    if (clave != "")
                        writer.WriteElementString("EmployeeBenefitProgramAmt", c.Formatint2(clave));

                    clave = "";
                    clave = data1040schedulEdatos[24];
                    if (clave != "")
                        writer.WriteElementString("FeedPurchasedExpenseAmt", c.Formatint2(clave));

                    clave = "";
                    clave = data1040schedulEdatos[25];
                    if (clave != "")
                        writer.WriteElementString("FertilizerAndLimeExpenseAmt", c.Formatint2(clave));

                    clave = "";
                    clave = data1040schedulEdatos[26];
                    if (clave != "")
                        writer.WriteElementString("FreightAndTruckingExpenseAmt", c.Formatint2(clave));

                    clave = "";
                    clave = data1040schedulEdatos[27];
                    if (clave != "")
                        writer.WriteElementString("GasolineFuelAndOilExpenseAmt", c.Formatint2(clave));

                    clave = "";
                    clave = data1040schedulEdatos[28];
                    if (clave != "")
                        writer.WriteElementString("InsuranceAmt", c.Formatint2(clave));

                    clave = "";
                    clave = data1040schedulEdatos[29];
                    if (clave != "")
                    {
                        writer.WriteStartElement("MortgageInterestPaidBanksAmt");
                        writer.WriteAttributeString("referenceDocumentId", "Listado");
                        writer.WriteAttributeString("referenceDocumentName", "ExplanationOfAdditionalInterestDeductionStatement");
                        writer.WriteString(clave);
                        writer.WriteEndElement();
                        clave = "";
                    }

                    clave = "";
                    clave = data1040schedulEdatos[30];
                    if (clave != "")
                    {
                        writer.WriteStartElement("MortgageInterestPaidOtherAmt");
                        writer.WriteAttributeString("referenceDocumentId", "Listado");
                        writer.WriteAttributeString("referenceDocumentName", "Form1098RecipientsStatement");
                        writer.WriteString(clave);
                        writer.WriteEndElement();
                        clave = "";
                    }


                    clave = "";
                    clave = data1040schedulEdatos[31];
                    if (clave != "")
                        writer.WriteElementString("LaborHiredExpenseAmt", c.Formatint2(clave));

                    clave = "";
                    clave = data1040schedulEdatos[32];
                    if (clave != "")
                        writer.WriteElementString("PensionProfitSharingPlansAmt", c.Formatint2(clave));

                    clave = "";
                    clave = data1040schedulEdatos[33];
                    if (clave != "")
                        writer.WriteElementString("MachineryAndEquipmentRentAmt", c.Formatint2(clave));

                    clave = "";
                    clave = data1040schedulEdatos[34];
                    if (clave != "")
                        writer.WriteElementString("OtherBusinessPropertyRentAmt", c.Formatint2(clave));


                    clave = "";
                    clave = data1040schedulEdatos[35];
                    if (clave != "")
                        writer.WriteElementString("RepairsAndMaintenanceAmt", c.Formatint2(clave));

                    clave = "";
                    clave = data1040schedulEdatos[36];
                    if (clave != "")
                        writer.WriteElementString("SeedAndPlantExpenseAmt", c.Formatint2(clave));

                    clave = "";
                    clave = data1040schedulEdatos[37];
                    if (clave != "")
                        writer.WriteElementString("StorageAndWarehousingExpnsAmt", c.Formatint2(clave));

                    clave = "";
                    clave = data1040schedulEdatos[38];
                    if (clave != "")
                        writer.WriteElementString("SuppliesAmt", c.Formatint2(clave));

                    clave = "";
                    clave = data1040schedulEdatos[39];
                    if (clave != "")
                        writer.WriteElementString("TaxExpenseAmt", c.Formatint2(clave));

                    clave = "";
                    clave = data1040schedulEdatos[40];
                    if (clave != "")
                        writer.WriteElementString("UtilitiesAmt", c.Formatint2(clave));

                    clave = "";
                    clave = data1040schedulEdatos[41];
                    if (clave != "")
                        writer.WriteElementString("VtrnryBreedingMedicineExpnsAmt", c.Formatint2(clave));

                    writer.WriteStartElement("OtherFarmExpensesGrp");

                    clave = "";
                    clave = "";
                    clave = data1040schedulEdatos[43];
                    if (clave != "")
                    {

                        writer.WriteStartElement("OtherFarmExpense");
                        writer.WriteElementString("Desc", c.tbd(data1040schedulEdatos[42]));
                        writer.WriteElementString("Amt", c.Formatint2(clave));
                        writer.WriteEndElement();
                        clave = "";
                    }

                    clave = "";
                    clave = "";
                    clave = data1040schedulEdatos[45];
                    if (clave != "")
                    {

                        writer.WriteStartElement("OtherFarmExpense");
                        writer.WriteElementString("Desc", c.tbd(data1040schedulEdatos[44]));
                        writer.WriteElementString("Amt", c.Formatint2(clave));
                        writer.WriteEndElement();
                        clave = "";
                    }

                    clave = "";
                    clave = "";
                    clave = data1040schedulEdatos[47];
                    if (clave != "")
                    {

                        writer.WriteStartElement("OtherFarmExpense");
                        writer.WriteElementString("Desc", c.tbd(data1040schedulEdatos[46]));
                        writer.WriteElementString("Amt", c.Formatint2(clave));
                        writer.WriteEndElement();
                        clave = "";
                    }

                    clave = "";
                    clave = "";
                    clave = data1040schedulEdatos[49];
                    if (clave != "")
                    {

                        writer.WriteStartElement("OtherFarmExpense");
                        writer.WriteElementString("Desc", c.tbd(data1040schedulEdatos[48]));
                        writer.WriteElementString("Amt", c.Formatint2(clave));
                        writer.WriteEndElement();
                        clave = "";
                    }

                    clave = "";
                    clave = "";
                    clave = data1040schedulEdatos[51];
                    if (clave != "")
                    {

                        writer.WriteStartElement("OtherFarmExpense");
                        writer.WriteElementString("Desc", c.tbd(data1040schedulEdatos[50]));
                        writer.WriteElementString("Amt", c.Formatint2(clave));
                        writer.WriteEndElement();
                        clave = "";
                    }

                    writer.WriteEndElement();
                    clave = "";
                    clave = data1040schedulEdatos[52];
                    if (clave != "")
                    {
                        writer.WriteElementString("TotalExpensesAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulEdatos[53];
                    if (clave != "")
                    {
                        writer.WriteStartElement("NetFarmProfitLossAmt");
                        writer.WriteAttributeString("passiveActivityLossLiteralCd", "PAL");
                        writer.WriteString(clave);
                        writer.WriteEndElement();
                        clave = "";
                    }
                    writer.WriteEndElement();
                }

                    }


                incluyeseccion = false;
                        // The accrual-method farm group is written only when its gross income
                        // (slot 14) converts to non-zero.
                        if (c.tranformacadealong(data1040schedulBdatos[14]) != 0)
                        {
                            incluyeseccion = true;
                        }
                if (incluyeseccion)
                {
                    // Slots 1 to 4 and 6 go through Formatint2; the CCC loan in slot 5 is written
                    // raw with a fixed statement reference.
                    writer.WriteStartElement("FarmIncomeAccrualMethodGrp");

                    
                    clave = "";
                    clave = data1040schedulBdatos[1];
                    if (clave != "")
                    {
                        writer.WriteElementString("AccrualLvstckProduceSalesAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulBdatos[2];
                    if (clave != "")
                    {
                        writer.WriteElementString("CooperativeDistributionsAmt", c.Formatint2(clave));
                    }


                    clave = "";
                    clave = data1040schedulBdatos[3];
                    if (clave != "")
                    {
                        writer.WriteElementString("CooperativeDistriTxblAmt", c.Formatint2(clave));
                    }


                    clave = "";
                    clave = data1040schedulBdatos[4];
                    if (clave != "")
                    {
                        writer.WriteElementString("AgriculturalProgramPymtAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulBdatos[5];
                    if (clave != "")
                    {
                        writer.WriteStartElement("CCCLoanReportedElectionAmt");
                        writer.WriteAttributeString("referenceDocumentId", "Listado");
                        writer.WriteAttributeString("referenceDocumentName", "CCCLoanDetailAccrualMethodStatement");
                        writer.WriteString(clave);
                        writer.WriteEndElement();
                        clave = "";
                    }

                    clave = "";
                    clave = data1040schedulBdatos[6];
                    if (clave != "")
                    {
                        writer.WriteElementString("CropInsProcAndDsstrPymtAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    // Custom hire income comes from slot 47, outside the contiguous 1–14 range
                    // used by this group.
                    clave = data1040schedulBdatos[47];
                    if (clave != "")
                    {
                        writer.WriteElementString("CustomHireIncomeAmt", c.Formatint2(clave));
                    }

                    // OtherIncomeGrp is opened unconditionally, so it appears even when slots 58
                    // and 61 are both empty. The income type in slot 58 is written as text, not
                    // formatted.
                    writer.WriteStartElement("OtherIncomeGrp");

                    clave = data1040schedulBdatos[58];
                    if (clave != "")
                    {
                        writer.WriteElementString("OtherIncomeTyp", clave);
                    }

                    clave = "";
                    clave = data1040schedulBdatos[61];
                    if (clave != "")
                    {
                        writer.WriteElementString("OthIncmIncludingGasFuelTxCrAmt", c.Formatint2(clave));
                    }

                    writer.WriteEndElement();

                    clave = "";
                    clave = data1040schedulBdatos[7];
                    if (clave != "")
                    {
                        writer.WriteElementString("OtherIncomeTotalAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulBdatos[8];
                    if (clave != "")
                    {
                        writer.WriteElementString("TotalIncomeAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulBdatos[10];
                    if (clave != "")
                    {
                        writer.WriteElementString("InventoryOfProductsAtBOYAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    // Inventory at the start of the year is slot 10 and purchases are slot 9. This
                    // group reads them in reverse slot order.
                    clave = data1040schedulBdatos[9];
                    if (clave != "")
                    {
                        writer.WriteElementString("CostOfProductsPrchsDuringYrAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulBdatos[11];
                    if (clave != "")
                    {
                        writer.WriteElementString("InvntryAtBOYPlusCostOfPrchsAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulBdatos[12];
                    if (clave != "")
                    {
                        writer.WriteElementString("InventoryOfProductsAtEOYAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulBdatos[13];
                    if (clave != "")
                    {
                        writer.WriteElementString("CostOfProductsSoldAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulBdatos[14];
                    if (clave != "")
                    {
                        writer.WriteElementString("GrossIncomeAmt", c.Formatint2(clave));
                    }

                    writer.WriteEndElement();
                }

                incluyeseccion = false;
                        if (c.tranformacadealong(data1040schedulEdatosCony[14]) != 0)
                        {
                            incluyeseccion = true;
                        }
                if (incluyeseccion)
                {
                    if (incluyeconyuge)
                    {
                        // Entered only when slot 14 of the Forma10403C record converts to non-zero
                        // and incluyeconyuge is true. The slot map is identical to the primary's
                        // accrual group, including custom hire from slot 47 and other income from
                        // slots 58 and 61.
                        writer.WriteStartElement("FarmIncomeAccrualMethodGrp");


                        clave = "";
                        clave = data1040schedulEdatosCony[1];
                        if (clave != "")
                        {
                            writer.WriteElementString("AccrualLvstckProduceSalesAmt", c.Formatint2(clave));
                        }

                        clave = "";
                        clave = data1040schedulEdatosCony[2];
                        if (clave != "")
                        {
                            writer.WriteElementString("CooperativeDistributionsAmt", c.Formatint2(clave));
                        }


                        clave = "";
                        clave = data1040schedulEdatosCony[3];
                        if (clave != "")
                        {
                            writer.WriteElementString("CooperativeDistriTxblAmt", c.Formatint2(clave));
                        }


                        clave = "";
                        clave = data1040schedulEdatosCony[4];
                        if (clave != "")
                        {
                            writer.WriteElementString("AgriculturalProgramPymtAmt", c.Formatint2(clave));
                        }

                        clave = "";
                        clave = data1040schedulEdatosCony[5];
                        if (clave != "")
                        {
                            writer.WriteStartElement("CCCLoanReportedElectionAmt");
                            writer.WriteAttributeString("referenceDocumentId", "Listado");
                            writer.WriteAttributeString("referenceDocumentName", "CCCLoanDetailAccrualMethodStatement");
                            writer.WriteString(clave);
                            writer.WriteEndElement();
                            clave = "";
                        }

                        clave = "";
                        clave = data1040schedulEdatosCony[6];
                        if (clave != "")
                        {
                            writer.WriteElementString("CropInsProcAndDsstrPymtAmt", c.Formatint2(clave));
                        }

                        clave = "";
                        clave = data1040schedulEdatosCony[47];
                        if (clave != "")
                        {
                            writer.WriteElementString("CustomHireIncomeAmt", c.Formatint2(clave));
                        }

                        writer.WriteStartElement("OtherIncomeGrp");

                        clave = data1040schedulEdatosCony[58];
                        if (clave != "")
                        {
                            writer.WriteElementString("OtherIncomeTyp", clave);
                        }

                        clave = "";
                        clave = data1040schedulEdatosCony[61];
                        if (clave != "")
                        {
                            writer.WriteElementString("OthIncmIncludingGasFuelTxCrAmt", c.Formatint2(clave));
                        }

                        writer.WriteEndElement();

                        clave = "";
                        clave = data1040schedulEdatosCony[7];
                        if (clave != "")
                        {
                            writer.WriteElementString("OtherIncomeTotalAmt", c.Formatint2(clave));
                        }

                        clave = "";
                        clave = data1040schedulEdatosCony[8];
                        if (clave != "")
                        {
                            writer.WriteElementString("TotalIncomeAmt", c.Formatint2(clave));
                        }

                        clave = "";
                        clave = data1040schedulEdatosCony[10];
                        if (clave != "")
                        {
                            writer.WriteElementString("InventoryOfProductsAtBOYAmt", c.Formatint2(clave));
                        }

                        clave = "";
                        clave = data1040schedulEdatosCony[9];
                        if (clave != "")
                        {
                            writer.WriteElementString("CostOfProductsPrchsDuringYrAmt", c.Formatint2(clave));
                        }

                        clave = "";
                        clave = data1040schedulEdatosCony[11];
                        if (clave != "")
                        {
                            writer.WriteElementString("InvntryAtBOYPlusCostOfPrchsAmt", c.Formatint2(clave));
                        }

                        clave = "";
                        clave = data1040schedulEdatosCony[12];
                        if (clave != "")
                        {
                            writer.WriteElementString("InventoryOfProductsAtEOYAmt", c.Formatint2(clave));
                        }

                        clave = "";
                        clave = data1040schedulEdatosCony[13];
                        if (clave != "")
                        {
                            writer.WriteElementString("CostOfProductsSoldAmt", c.Formatint2(clave));
                        }

                        clave = "";
                        clave = data1040schedulEdatosCony[14];
                        if (clave != "")
                        {
                            writer.WriteElementString("GrossIncomeAmt", c.Formatint2(clave));
                        }

                        writer.WriteEndElement();

                    }
                }

                // Reset for the primary business section, which reads the same Forma10403 record
                // as the accrual group above, so one record can produce both sections.
                incluyeseccion = false;
                
                        if (c.tranformacadealong(data1040schedulBdatos[60]) != 0)
                        {
                            incluyeseccion = true;
                        }
                
                // The business section is written when net profit (slot 60) is non-zero or,
                // failing that, gross income (slot 28) is non-zero.
                if (incluyeseccion==false)
                {
                    // Example: slot 60 converting to 0 and slot 28 to 1500 still writes the
                    // section, and so does a net loss in slot 60, since only zero is rejected.
                    if (c.tranformacadealong(data1040schedulBdatos[28]) != 0)
                    {
                        incluyeseccion = true;
                    }
                }

                if (incluyeseccion)
                {
                    // Unlike the farm sections, the proprietor name and SSN here come from heding,
                    // not from the schedule record, so this section does follow
                    // intercambiaconyuge.
                    writer.WriteStartElement("ProfitLossFromBusiness");
                    
                    if (intercambiaconyuge)
                    {
                        // The proprietor is the primary, or the swapped spouse when intercambiaconyuge is
                        // set. The name is the heding parts joined by spaces with dashes removed.
                        clave = heding[43] +" "+ heding[59] +" "+ heding[44] +" "+ heding[45];
                    }
                    else
                    {
                        clave = heding[24]+" "+ heding[23]+" "+ heding[22]+" "+ heding[29];
                    }

                    if (clave == "   ")
                    {
                        clave = clave.Trim();
                    }
                    clave = clave.Replace("  ", " ");
                    clave = clave.TrimStart();
                    clave = clave.TrimEnd();
                    if (clave != "")
                    {
                        // Dashes are removed from the proprietor name here; the spouse business
                        // section writes its ProprietorNm without that step.
                        writer.WriteElementString("ProprietorNm", clave.Replace("-", ""));
                    }

                    if (intercambiaconyuge)
                    {
                        clave = heding[46];
                    }
                    else
                    {
                        clave = heding[28];
                    }
                    // The SSN follows the same swap as the name and is written even when empty,
                    // with dashes removed.
                    writer.WriteElementString("SSN", clave.Replace("-", ""));


                    clave = data1040schedulBdatos[15];
                    if (clave != "")
                    {
                        // Gross receipts from slot 15 are written raw here; the spouse section
                        // passes the same slot through Formatint2.
                        writer.WriteStartElement("GrossReceiptsOrSalesAmt");
                        writer.WriteString(clave);
                        writer.WriteEndElement();
                        clave = "";
                    }


                    clave = "";
                    clave = data1040schedulBdatos[16];
                    if (clave != "")
                    {
                        writer.WriteElementString("ReturnsAndAllowancesAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulBdatos[17];
                    if (clave != "")
                    {
                        writer.WriteElementString("NetGrossReceiptsAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulBdatos[18];
                    if (clave != "")
                    {
                        writer.WriteElementString("BeginningOfYearInventoryAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulBdatos[19];
                    if (clave != "")
                    {
                        writer.WriteElementString("PurchasesLessPersonalItemsAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulBdatos[20];
                    if (clave != "")
                    {
                        writer.WriteElementString("CostOfLaborAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulBdatos[21];
                    if (clave != "")
                    {
                        writer.WriteElementString("MaterialsAndSuppliesAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulBdatos[22];
                    if (clave != "")
                    {
                        writer.WriteStartElement("OtherCostsAmt");
                        writer.WriteString(clave);
                        writer.WriteEndElement();
                        clave = "";
                    }

                    clave = "";
                    clave = data1040schedulBdatos[23];
                    if (clave != "")
                    {
                        writer.WriteElementString("TotalCostsAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulBdatos[24];
                    if (clave != "")
                    {
                        writer.WriteElementString("EndOfYearInventoryAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulBdatos[25];
                    if (clave != "")
                    {
                        writer.WriteElementString("CostOfGoodsSoldAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulBdatos[26];
                    if (clave != "")
                    {
                        writer.WriteElementString("GrossProfitAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    // Slots 26 and 27 both go out as GrossProfitAmt, so two such elements can
                    // appear.
                    clave = data1040schedulBdatos[27];
                    if (clave != "")
                    {
                        writer.WriteElementString("GrossProfitAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulBdatos[28];
                    if (clave != "")
                    {
                        writer.WriteElementString("GrossIncomeAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulBdatos[29];
                    if (clave != "")
                    {
                        writer.WriteElementString("AdvertisingAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulBdatos[31];
                    if (clave != "")
                    {
                        writer.WriteStartElement("CarAndTruckExpensesAmt");
                        writer.WriteAttributeString("referenceDocumentId", "list");
                        writer.WriteAttributeString("referenceDocumentName", "AdditionalCarAndTruckSchedule IRS4562");
                        writer.WriteString(clave);
                        writer.WriteEndElement();
                        clave = "";
                    }

                    clave = "";
                    clave = data1040schedulBdatos[32];
                    if (clave != "")
                    {
                        writer.WriteElementString("CommissionsAndFeesAmt", c.Formatint2(clave));
                    }

                    // Contract labor is read from slot 30 after commissions in slot 32 and car and
                    // truck in slot 31, so the elements follow output order, not slot order. Car
                    // and truck, depletion (33) and interest (37) are written raw with fixed
                    // references.
                    clave = "";
                    clave = data1040schedulBdatos[30];
                    if (clave != "")
                    {
                        writer.WriteElementString("ContractLaborAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulBdatos[33];
                    if (clave != "")
                    {
                        writer.WriteStartElement("DepletionAmt");
                        writer.WriteAttributeString("referenceDocumentId", "list");
                        writer.WriteAttributeString("referenceDocumentName", "IRSFormT");
                        writer.WriteString(clave);
                        writer.WriteEndElement();
                        clave = "";
                    }

                    clave = "";
                    clave = data1040schedulBdatos[34];
                    if (clave != "")
                    {
                        writer.WriteElementString("DeprecAndSect179ExpnsDedAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulBdatos[35];
                    if (clave != "")
                    {
                        writer.WriteElementString("EmployeeBenefitProgramAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulBdatos[36];
                    if (clave != "")
                    {
                        writer.WriteElementString("InsuranceAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulBdatos[37];
                    if (clave != "")
                    {
                        writer.WriteStartElement("InterestOnBusIndebtdnessAmt");
                        writer.WriteAttributeString("referenceDocumentId", "list");
                        writer.WriteAttributeString("referenceDocumentName", "ExplanationOfAdditionalInterestDeductionStatement Form1098RecipientsStatement");
                        writer.WriteString(clave);
                        writer.WriteEndElement();
                        clave = "";
                    }

                    clave = "";
                    clave = data1040schedulBdatos[38];
                    if (clave != "")
                    {
                        writer.WriteElementString("LegalAndProfessionalServiceAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulBdatos[39];
                    if (clave != "")
                    {
                        writer.WriteElementString("OfficeExpensesAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulBdatos[40];
                    if (clave != "")
                    {
                        writer.WriteElementString("PensionProfitSharingPlansAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulBdatos[41];
                    if (clave != "")
                    {
                        writer.WriteElementString("MachineryAndEquipmentRentAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulBdatos[42];
                    if (clave != "")
                    {
                        writer.WriteElementString("OtherBusinessPropertyRentAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulBdatos[43];
                    if (clave != "")
                    {
                        writer.WriteElementString("RepairsAndMaintenanceAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulBdatos[44];
                    if (clave != "")
                    {
                        writer.WriteElementString("SuppliesAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulBdatos[45];
                    if (clave != "")
                    {
                        writer.WriteElementString("TaxesAndLicensesAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulBdatos[46];
                    if (clave != "")
                    {
                        writer.WriteElementString("TravelAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulBdatos[49];
                    if (clave != "")
                    {
                        writer.WriteElementString("MealsAndEntertainmentAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulBdatos[50];
                    if (clave != "")
                    {
                        writer.WriteElementString("UtilitiesAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulBdatos[51];
                    if (clave != "")
                    {
                        writer.WriteElementString("WagesLessEmploymentCreditsAmt", c.Formatint2(clave));
                    }

                    // Other expenses pair descriptions with amounts: 53 with 57, 54 with 56, and
                    // 48 with 52.
                    clave = "";
                    clave = data1040schedulBdatos[53];
                    if (clave != "")
                    {
                        writer.WriteStartElement("OtherBusinessExpenses");
                        writer.WriteElementString("Desc", c.tbd(clave));
                        writer.WriteElementString("Amt", c.Formatint2(data1040schedulBdatos[57]));
                        writer.WriteEndElement();
                        clave = "";
                    }
                    clave = "";
                    clave = data1040schedulBdatos[54];
                    if (clave != "")
                    {
                        writer.WriteStartElement("OtherBusinessExpenses");
                        writer.WriteElementString("Desc", c.tbd(clave));
                        writer.WriteElementString("Amt", c.Formatint2(data1040schedulBdatos[56]));
                        writer.WriteEndElement();
                        clave = "";
                    }
                    clave = "";
                    clave = data1040schedulBdatos[48];
                    if (clave != "")
                    {
                        writer.WriteStartElement("OtherBusinessExpenses");
                        writer.WriteElementString("Desc", c.tbd(clave));
                        writer.WriteElementString("Amt", c.Formatint2(data1040schedulBdatos[52]));
                        writer.WriteEndElement();
                        clave = "";
                    }

                    clave = "";
                    clave = data1040schedulBdatos[55];
                    if (clave != "")
                    {
                        // The totals in slots 55, 59 and 60 are copied as stored; nothing here
                        // sums the expense elements above, so they agree only as far as the stored
                        // record does.
                        writer.WriteElementString("TotalOtherExpensesAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulBdatos[59];
                    if (clave != "")
                    {
                        writer.WriteElementString("TotalExpensesAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulBdatos[60];
                    if (clave != "")
                    {
                        writer.WriteElementString("NetProfitOrLossAmt", c.Formatint2(clave));
                    }
                    writer.WriteEndElement();
                }

                // The spouse's business section needs incluyeconyuge as well as a non-zero net profit or
                // gross income.
                if (incluyeconyuge) 
                {

                incluyeseccion = false;

                if (data1040schedulEdatosCony!=null)
                {

                    if (c.tranformacadealong(data1040schedulEdatosCony[60]) != 0)
                    {
                        incluyeseccion = true;
                    }
                }
                if (data1040schedulEdatosCony!=null)
                {
                    if (incluyeseccion == false)
                    {
                        if (c.tranformacadealong(data1040schedulEdatosCony[28]) != 0)
                        {
                            incluyeseccion = true;
                        }
                    }
                 }

                if (incluyeseccion)
                {
                    writer.WriteStartElement("ProfitLossFromBusiness");

                    // Mirror of the primary section: spouse heding fields normally, primary fields
                    // when intercambiaconyuge is set, so after a swap the two business sections
                    // exchange names and SSNs consistently.
                    if (!intercambiaconyuge)
                    {
                        clave = heding[43] + " " + heding[59] + " " + heding[44] + " " + heding[45];
                    }
                    else
                    {
                        clave = heding[24] + " " + heding[23] + " " + heding[22] + " " + heding[29];
                    }

                    if (clave == "   ")
                    {
                        clave = clave.Trim();
                    }
                    clave = clave.Replace("  ", " ");
                    clave = clave.TrimStart();
                    clave = clave.TrimEnd();
                    if (clave != "")
                    {
                        writer.WriteElementString("ProprietorNm", clave);
                    }

                    if (!intercambiaconyuge)
                    {
                        clave = heding[46];
                    }
                    else
                    {
                        clave = heding[28];
                    }
                    writer.WriteElementString("SSN", clave.Replace("-", ""));


                    clave = data1040schedulEdatosCony[15];
                    if (clave != "")
                    {
                        writer.WriteStartElement("GrossReceiptsOrSalesAmt");
                        writer.WriteString(c.Formatint2(clave));
                        writer.WriteEndElement();
                        clave = "";
                    }


                    clave = "";
                    clave = data1040schedulEdatosCony[16];
                    if (clave != "")
                    {
                        writer.WriteElementString("ReturnsAndAllowancesAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulEdatosCony[17];
                    if (clave != "")
                    {
                        writer.WriteElementString("NetGrossReceiptsAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulEdatosCony[18];
                    if (clave != "")
                    {
                        writer.WriteElementString("BeginningOfYearInventoryAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulEdatosCony[19];
                    if (clave != "")
                    {
                        writer.WriteElementString("PurchasesLessPersonalItemsAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulEdatosCony[20];
                    if (clave != "")
                    {
                        writer.WriteElementString("CostOfLaborAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulEdatosCony[21];
                    if (clave != "")
                    {
                        writer.WriteElementString("MaterialsAndSuppliesAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulEdatosCony[22];
                    if (clave != "")
                    {
                        writer.WriteStartElement("OtherCostsAmt");
                        writer.WriteString(clave);
                        writer.WriteEndElement();
                        clave = "";
                    }

                    clave = "";
                    clave = data1040schedulEdatosCony[23];
                    if (clave != "")
                    {
                        writer.WriteElementString("TotalCostsAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulEdatosCony[24];
                    if (clave != "")
                    {
                        writer.WriteElementString("EndOfYearInventoryAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulEdatosCony[25];
                    if (clave != "")
                    {
                        writer.WriteElementString("CostOfGoodsSoldAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulEdatosCony[26];
                    if (clave != "")
                    {
                        writer.WriteElementString("GrossProfitAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulEdatosCony[27];
                    if (clave != "")
                    {
                        writer.WriteElementString("GrossProfitAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulEdatosCony[28];
                    if (clave != "")
                    {
                        writer.WriteElementString("GrossIncomeAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulEdatosCony[29];
                    if (clave != "")
                    {
                        writer.WriteElementString("AdvertisingAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulEdatosCony[31];
                    if (clave != "")
                    {
                        writer.WriteStartElement("CarAndTruckExpensesAmt");
                        writer.WriteAttributeString("referenceDocumentId", "list");
                        writer.WriteAttributeString("referenceDocumentName", "AdditionalCarAndTruckSchedule IRS4562");
                        writer.WriteString(clave);
                        writer.WriteEndElement();
                        clave = "";
                    }

                    clave = "";
                    clave = data1040schedulEdatosCony[32];
                    if (clave != "")
                    {
                        writer.WriteElementString("CommissionsAndFeesAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulEdatosCony[30];
                    if (clave != "")
                    {
                        writer.WriteElementString("ContractLaborAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulEdatosCony[33];
                    if (clave != "")
                    {
                        writer.WriteStartElement("DepletionAmt");
                        writer.WriteAttributeString("referenceDocumentId", "list");
                        writer.WriteAttributeString("referenceDocumentName", "IRSFormT");
                        writer.WriteString(clave);
                        writer.WriteEndElement();
                        clave = "";
                    }

                    clave = "";
                    clave = data1040schedulEdatosCony[34];
                    if (clave != "")
                    {
                        writer.WriteElementString("DeprecAndSect179ExpnsDedAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulEdatosCony[35];
                    if (clave != "")
                    {
                        writer.WriteElementString("EmployeeBenefitProgramAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulEdatosCony[36];
                    if (clave != "")
                    {
                        writer.WriteElementString("InsuranceAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulEdatosCony[37];
                    if (clave != "")
                    {
                        writer.WriteStartElement("InterestOnBusIndebtdnessAmt");
                        writer.WriteAttributeString("referenceDocumentId", "list");
                        writer.WriteAttributeString("referenceDocumentName", "ExplanationOfAdditionalInterestDeductionStatement Form1098RecipientsStatement");
                        writer.WriteString(clave);
                        writer.WriteEndElement();
                        clave = "";
                    }

                    clave = "";
                    clave = data1040schedulEdatosCony[38];
                    if (clave != "")
                    {
                        writer.WriteElementString("LegalAndProfessionalServiceAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulEdatosCony[39];
                    if (clave != "")
                    {
                        writer.WriteElementString("OfficeExpensesAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulEdatosCony[40];
                    if (clave != "")
                    {
                        writer.WriteElementString("PensionProfitSharingPlansAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulEdatosCony[41];
                    if (clave != "")
                    {
                        writer.WriteElementString("MachineryAndEquipmentRentAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulEdatosCony[42];
                    if (clave != "")
                    {
                        writer.WriteElementString("OtherBusinessPropertyRentAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulEdatosCony[43];
                    if (clave != "")
                    {
                        writer.WriteElementString("RepairsAndMaintenanceAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulEdatosCony[44];
                    if (clave != "")
                    {
                        writer.WriteElementString("SuppliesAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulEdatosCony[45];
                    if (clave != "")
                    {
                        writer.WriteElementString("TaxesAndLicensesAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulEdatosCony[46];
                    if (clave != "")
                    {
                        writer.WriteElementString("TravelAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulEdatosCony[49];
                    if (clave != "")
                    {
                        writer.WriteElementString("MealsAndEntertainmentAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulEdatosCony[50];
                    if (clave != "")
                    {
                        writer.WriteElementString("UtilitiesAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulEdatosCony[51];
                    if (clave != "")
                    {
                        writer.WriteElementString("WagesLessEmploymentCreditsAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulEdatosCony[53];
                    if (clave != "")
                    {
                        writer.WriteStartElement("OtherBusinessExpenses");
                        writer.WriteElementString("Desc", c.tbd(clave));
                        writer.WriteElementString("Amt", c.Formatint2(data1040schedulEdatosCony[57]));
                        writer.WriteEndElement();
                        clave = "";
                    }
                    clave = "";
                    clave = data1040schedulEdatosCony[54];
                    if (clave != "")
                    {
                        writer.WriteStartElement("OtherBusinessExpenses");
                        writer.WriteElementString("Desc", c.tbd(clave));
                        writer.WriteElementString("Amt", c.Formatint2(data1040schedulEdatosCony[56]));
                        writer.WriteEndElement();
                        clave = "";
                    }
                    clave = "";
                    clave = data1040schedulEdatosCony[48];
                    if (clave != "")
                    {
                        writer.WriteStartElement("OtherBusinessExpenses");
                        writer.WriteElementString("Desc", c.tbd(clave));
                        writer.WriteElementString("Amt", c.Formatint2(data1040schedulEdatosCony[52]));
                        writer.WriteEndElement();
                        clave = "";
                    }

                    clave = "";
                    clave = data1040schedulEdatosCony[55];
                    if (clave != "")
                    {
                        writer.WriteElementString("TotalOtherExpensesAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulEdatosCony[59];
                    if (clave != "")
                    {
                        writer.WriteElementString("TotalExpensesAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulEdatosCony[60];
                    if (clave != "")
                    {
                        writer.WriteElementString("NetProfitOrLossAmt", c.Formatint2(clave));
                    }
                    writer.WriteEndElement();

                }
                }


                // One SelfEmploymentTaxGrp is always written for the primary, even when the
                // schedule is empty.
                writer.WriteStartElement("SelfEmploymentTaxGrp");
                    
                // The person is chosen with the same swap as the primary business section; name
                // parts are joined with spaces, collapsed once and trimmed, so an all-empty name
                // becomes "" and PersonNm is left out.
                if(intercambiaconyuge)
                    {
                        clave = heding[43] +" "+ heding[59] +" "+ heding[44] +" "+ heding[45];
                    }
                    else
                    {
                        clave = heding[24]+" "+ heding[23]+" "+ heding[22]+" "+ heding[29];
                    }
                    if (clave == "   ")
                    {
                        clave = clave.Trim();
                    }
                    clave = clave.Replace("  ", " ");
                    clave = clave.TrimStart();
                    clave = clave.TrimEnd();
                    if (clave != "")
                    {
                        writer.WriteElementString("PersonNm", clave);
                    }

                    clave = "";

                    if(intercambiaconyuge)
                    {
                        clave = heding[46];
                    }
                    else
                    {
                        clave = heding[28];
                    }
                    if (clave != "")
                    {
                        writer.WriteElementString("SSN", clave.Replace("-",""));
                    }


                    clave = "";
                    clave = data1040schedulCdatos[25];
                    // ExemptForm4361Ind is written only when slot 25 is exactly "1"; slots 1 and 2
                    // below feed the farm and non-farm profit elements.
                    if (clave == "1")
                    {
                        writer.WriteElementString("ExemptForm4361Ind", "X");
                    }

                    clave = "";
                    clave = data1040schedulCdatos[1];
                    if (clave != "")
                    {
                        writer.WriteElementString("NetFarmProfitLossAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulCdatos[45];
                    if (clave != "")
                    {
                        // Slot 45 alone uses Formatint; every other amount in this group goes
                        // through Formatint2.
                        writer.WriteElementString("ConservationReserveProgPymtAmt", c.Formatint(clave));
                    }

                    clave = "";
                    clave = data1040schedulCdatos[2];
                    if (clave != "")
                    {
                        writer.WriteElementString("NetNonFarmProfitLossAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulCdatos[3];
                    if (clave != "")
                    {
                        writer.WriteStartElement("SETotalNetEarningsOrLossAmt");
                        // The additional income code and amount attributes are added only when
                        // present.
                        if (data1040schedulCdatos[46].Trim() != "")
                            writer.WriteAttributeString("additionalIncomeOrLossCd", data1040schedulCdatos[46]);
                        if (data1040schedulCdatos[47].Trim() != "")
                            writer.WriteAttributeString("additionalIncomeOrLossAmt", clave = data1040schedulCdatos[47]);
                        clave = data1040schedulCdatos[3];
                        writer.WriteString(c.Formatint2(clave));
                        writer.WriteEndElement();

                        clave = "";
                    }

                    clave = "";
                    clave = data1040schedulCdatos[4];
                    if (clave != "")
                    {
                        writer.WriteElementString("MinimumProfitForSETaxAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulCdatos[5];
                    if (clave != "")
                    {
                        writer.WriteElementString("OptionalMethodAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulCdatos[6];
                    if (clave != "")
                    {
                        writer.WriteElementString("CombinedSEAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulCdatos[7];
                    if (clave != "")
                    {
                        writer.WriteElementString("W2WagesFromChurchesAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulCdatos[8];
                    if (clave != "")
                    {
                        writer.WriteElementString("MinAllowableChurchWagesAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulCdatos[9];
                    if (clave != "")
                    {
                        writer.WriteElementString("CombinedSEAndChurchWagesAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    // Slot 24 is read between slots 12 and 13, so element order here differs from
                    // slot order.
                    clave = data1040schedulCdatos[11];
                    if (clave != "")
                    {
                        writer.WriteElementString("SocSecWagesAndTipsAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulCdatos[12];
                    if (clave != "")
                    {
                        writer.WriteElementString("UnreportedTipsSubjToSocSecAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulCdatos[24];
                    if (clave != "")
                    {
                        writer.WriteElementString("WagesSubjectToSSTAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulCdatos[13];
                    if (clave != "")
                    {
                        writer.WriteElementString("TotalWagesAndUnreportedTipsAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulCdatos[14];
                    if (clave != "")
                    {
                        writer.WriteElementString("AllowableSEAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulCdatos[15];
                    if (clave != "")
                    {
                        writer.WriteElementString("TaxBaseAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulCdatos[16];
                    if (clave != "")
                    {
                        writer.WriteElementString("SEBaseAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulCdatos[17];
                    if (clave != "")
                    {
                        writer.WriteElementString("SelfEmploymentTaxAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulCdatos[19];
                    if (clave != "")
                    {
                        writer.WriteElementString("SETaxFarmOptionalMethodAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulCdatos[20];
                    if (clave != "")
                    {
                        writer.WriteElementString("SETaxNonFarmOptionalBaseAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulCdatos[21];
                    if (clave != "")
                    {
                        writer.WriteElementString("SETaxNonFarmOptionalMethodAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulCdatos[50];
                    if (clave != "")
                    {
                        // Slots 50 to 58 map in order to the portion and deferral elements from
                        // here down, each left out when empty.
                        writer.WriteElementString("PrtnSETotNetEarningsOrLossAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulCdatos[51];
                    if (clave != "")
                    {
                        writer.WriteElementString("PrtnMinimumProfitForSETaxAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulCdatos[52];
                    if (clave != "")
                    {
                        writer.WriteElementString("PortionOptionalMethodAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulCdatos[53];
                    if (clave != "")
                    {
                        writer.WriteElementString("PortionCombinedSEAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulCdatos[54];
                    if (clave != "")
                    {
                        writer.WriteElementString("PrtnW2WagesFromChurchesAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulCdatos[55];
                    if (clave != "")
                    {
                        writer.WriteElementString("PrtnMinAllowableChurchWagesAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulCdatos[56];
                    if (clave != "")
                    {
                        writer.WriteElementString("PrtnCombSEAndChurchWagesAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulCdatos[57];
                    if (clave != "")
                    {
                        writer.WriteElementString("SEMaximumAllowableAmt", c.Formatint2(clave));
                    }

                    clave = "";
                    clave = data1040schedulCdatos[58];
                    if (clave != "")
                    {
                        writer.WriteElementString("SETaxPaymentsMaxDeferredAmt", c.Formatint2(clave));
                    }

                    writer.WriteEndElement();

                // The spouse's SE tax group needs incluyeconyuge. Unlike the primary group, its
                // attributes are written even when empty.
                if (incluyeconyuge && data1040schedulDdatos != null)
                {

                writer.WriteStartElement("SelfEmploymentTaxGrp");

                // Name and SSN mirror the spouse business section: spouse heding fields unless
                // intercambiaconyuge is set, primary fields when it is.
                if (!intercambiaconyuge)
                {
                    clave = heding[43] + " " + heding[59] + " " + heding[44] + " " + heding[45];
                }
                else
                {
                    clave = heding[24] + " " + heding[23] + " " + heding[22] + " " + heding[29];
                }
                if (clave == "   ")
                {
                    clave = clave.Trim();
                }
                clave = clave.Replace("  ", " ");
                clave = clave.TrimStart();
                clave = clave.TrimEnd();
                if (clave != "")
                {
                    writer.WriteElementString("PersonNm", clave);
                }

                clave = "";

                if (!intercambiaconyuge)
                {
                    clave = heding[46];
                }
                else
                {
                    clave = heding[28];
                }
                if (clave != "")
                {
                    writer.WriteElementString("SSN", clave.Replace("-", ""));
                }


                clave = "";
                clave = data1040schedulDdatos[25];
                if (clave == "1")
                {
                    writer.WriteElementString("ExemptForm4361Ind", "X");
                }

                clave = "";
                clave = data1040schedulDdatos[1];
                if (clave != "")
                {
                    writer.WriteElementString("NetFarmProfitLossAmt", c.Formatint2(clave));
                }

                clave = "";
                clave = data1040schedulDdatos[45];
                if (clave != "")
                {
                    writer.WriteElementString("ConservationReserveProgPymtAmt", c.Formatint(clave));
                }

                clave = "";
                clave = data1040schedulDdatos[2];
                if (clave != "")
                {
                    writer.WriteElementString("NetNonFarmProfitLossAmt", c.Formatint2(clave));
                }

                clave = "";
                clave = data1040schedulDdatos[3];
                if (clave != "")
                {
                    writer.WriteStartElement("SETotalNetEarningsOrLossAmt");
                    writer.WriteAttributeString("additionalIncomeOrLossCd", data1040schedulDdatos[46]);
                    writer.WriteAttributeString("additionalIncomeOrLossAmt", c.Formatint2(data1040schedulDdatos[47]));
                    clave = data1040schedulDdatos[3];
                    writer.WriteString(c.Formatint2(clave));
                    writer.WriteEndElement();

                    clave = "";
                }

                clave = "";
                clave = data1040schedulDdatos[4];
                if (clave != "")
                {
                    writer.WriteElementString("MinimumProfitForSETaxAmt", c.Formatint2(clave));
                }

                clave = "";
                clave = data1040schedulDdatos[5];
                if (clave != "")
                {
                    writer.WriteElementString("OptionalMethodAmt", c.Formatint2(clave));
                }

                clave = "";
                clave = data1040schedulDdatos[6];
                if (clave != "")
                {
                    writer.WriteElementString("CombinedSEAmt", c.Formatint2(clave));
                }

                clave = "";
                clave = data1040schedulDdatos[7];
                if (clave != "")
                {
                    writer.WriteElementString("W2WagesFromChurchesAmt", c.Formatint2(clave));
                }

                clave = "";
                clave = data1040schedulDdatos[8];
                if (clave != "")
                {
                    writer.WriteElementString("MinAllowableChurchWagesAmt", c.Formatint2(clave));
                }

                clave = "";
                clave = data1040schedulDdatos[9];
                if (clave != "")
                {
                    writer.WriteElementString("CombinedSEAndChurchWagesAmt", c.Formatint2(clave));
                }

                clave = "";
                clave = data1040schedulDdatos[11];
                if (clave != "")
                {
                    writer.WriteElementString("SocSecWagesAndTipsAmt", c.Formatint2(clave));
                }

                clave = "";
                clave = data1040schedulDdatos[12];
                if (clave != "")
                {
                    writer.WriteElementString("UnreportedTipsSubjToSocSecAmt", c.Formatint2(clave));
                }

                clave = "";
                clave = data1040schedulDdatos[24];
                if (clave != "")
                {
                    writer.WriteElementString("WagesSubjectToSSTAmt", c.Formatint2(clave));
                }

                clave = "";
                clave = data1040schedulDdatos[13];
                if (clave != "")
                {
                    writer.WriteElementString("TotalWagesAndUnreportedTipsAmt", c.Formatint2(clave));
                }

                clave = "";
                clave = data1040schedulDdatos[14];
                if (clave != "")
                {
                    writer.WriteElementString("AllowableSEAmt", c.Formatint2(clave));
                }

                clave = "";
                clave = data1040schedulDdatos[15];
                if (clave != "")
                {
                    writer.WriteElementString("TaxBaseAmt", c.Formatint2(clave));
                }

                clave = "";
                clave = data1040schedulDdatos[16];
                if (clave != "")
                {
                    writer.WriteElementString("SEBaseAmt", c.Formatint2(clave));
                }

                clave = "";
                clave = data1040schedulDdatos[17];
                if (clave != "")
                {
                    writer.WriteElementString("SelfEmploymentTaxAmt", c.Formatint2(clave));
                }

                clave = "";
                clave = data1040schedulDdatos[19];
                if (clave != "")
                {
                    writer.WriteElementString("SETaxFarmOptionalMethodAmt", c.Formatint2(clave));
                }

                clave = "";
                clave = data1040schedulDdatos[20];
                if (clave != "")
                {
                    writer.WriteElementString("SETaxNonFarmOptionalBaseAmt", c.Formatint2(clave));
                }

                clave = "";
                clave = data1040schedulDdatos[21];
                if (clave != "")
                {
                    writer.WriteElementString("SETaxNonFarmOptionalMethodAmt", c.Formatint2(clave));
                }

                clave = "";
                clave = data1040schedulDdatos[50];
                if (clave != "")
                {
                    writer.WriteElementString("PrtnSETotNetEarningsOrLossAmt", c.Formatint2(clave));
                }

                clave = "";
                clave = data1040schedulDdatos[51];
                if (clave != "")
                {
                    writer.WriteElementString("PrtnMinimumProfitForSETaxAmt", c.Formatint2(clave));
                }

                clave = "";
                clave = data1040schedulDdatos[52];
                if (clave != "")
                {
                    writer.WriteElementString("PortionOptionalMethodAmt", c.Formatint2(clave));
                }

                clave = "";
                clave = data1040schedulDdatos[53];
                if (clave != "")
                {
                    writer.WriteElementString("PortionCombinedSEAmt", c.Formatint2(clave));
                }

                clave = "";
                clave = data1040schedulDdatos[54];
                if (clave != "")
                {
                    writer.WriteElementString("PrtnW2WagesFromChurchesAmt", c.Formatint2(clave));
                }

                clave = "";
                clave = data1040schedulDdatos[55];
                if (clave != "")
                {
                    writer.WriteElementString("PrtnMinAllowableChurchWagesAmt", c.Formatint2(clave));
                }

                clave = "";
                clave = data1040schedulDdatos[56];
                if (clave != "")
                {
                    writer.WriteElementString("PrtnCombSEAndChurchWagesAmt", c.Formatint2(clave));
                }

                clave = "";
                clave = data1040schedulDdatos[57];
                if (clave != "")
                {
                    writer.WriteElementString("SEMaximumAllowableAmt", c.Formatint2(clave));
                }

                clave = "";
                clave = data1040schedulDdatos[58];
                if (clave != "")
                {
                    writer.WriteElementString("SETaxPaymentsMaxDeferredAmt", c.Formatint2(clave));
                }

                writer.WriteEndElement();

                }

                // Closes IRS1040SSPR. The W2 and 8867 documents that follow are siblings under
                // ReturnData.
                writer.WriteEndElement();

                // nui counts the W2 documents written and picks their ids, while nui2 walks every
                // entry of the record; the two advance together only at markers.
                int nui = 0;
                int nui2 = 0;
                if (dataw2 != null)
                {
                    // A second pass over the same DSP markers. nui advances in the same order as
                    // the first pass, so each W2 gets the id already listed in
                    // referenceDocumentId.
                    for (; nui2 < dataw2.Length; nui2++)
                    {
                        if (dataw2[nui2] == DSP)
                        {
                            writer.WriteStartElement("IRS499W2PR");
                            writer.WriteAttributeString("documentName", "IRS499W2PR");
                            writer.WriteAttributeString("documentId", idsw2[nui]);

                            nui = nui + 1;

                            // Slot 151 picks the primary's name control and slot 152 the spouse's,
                            // with 152 winning when both are set. With neither set, the W2 is the
                            // primary's.
                            clave = IRSNumerodeControlNombre;
                            // Example: slots 151 and 152 both "1" give the spouse control; both
                            // empty give the primary control. These reads reach 152 entries past
                            // the marker, so a marker too close to the end of the record ends the
                            // call in the catch.
                            if (dataw2[nui2 + 151] == "1")
                            {
                                clave = IRSNumerodeControlNombre;

                            }

                            if (dataw2[nui2 + 152] == "1")
                            {
                                clave = IRSNumerodeControlNombreConyu;
                            }


                            // Uppercased and cut to 3 characters only when longer than 3.
                            if (clave.Length > 3)
                            {
                                // Example: "RIVE" becomes "RIV"; "abc", already three characters,
                                // stays "abc" because ToUpper runs only inside this test. An empty
                                // property gives an empty EmployeeNameControlTxt, without an
                                // error.
                                clave = clave.ToUpper();
                                clave = clave.Substring(0, 3);
                            }
                            writer.WriteElementString("EmployeeNameControlTxt", clave);
                            clave = "";
                            // Employee name from slots 18, 59 and 39, joined with spaces. Double
                            // spaces are collapsed once.
                            clave = dataw2[nui2 + 18] + " " + dataw2[nui2 + 59] + " " + dataw2[nui2 + 39];
                            // Example: slots 18, 59 and 39 all empty give two spaces, which the
                            // trim turns into "", and EmployeeNm is still written; with only slot
                            // 59 empty, "ANA  DIAZ" collapses to "ANA DIAZ".
                            if (clave == "  ")
                            {
                                clave = clave.Trim();
                            }
                            clave = clave.Replace("  ", " ");

                            writer.WriteElementString("EmployeeNm", clave);


                            writer.WriteStartElement("EmployeeUSAddress");


                            clave = dataw2[nui2 + 16];
                            writer.WriteElementString("AddressLine1Txt", c.quitacaracteresEspecialesypunto(clave));
                            clave = dataw2[nui2 + 17];
                            // Only a value of exactly one space is treated as blank here; two
                            // spaces still count as present and produce an AddressLine2Txt.
                            if (clave == " ")
                            {
                                clave = clave.Trim();
                            }

                            if (clave != "")
                                writer.WriteElementString("AddressLine2Txt", c.quitacaracteresEspecialesypunto(clave));
                            clave = dataw2[nui2 + 19];
                            writer.WriteElementString("CityNm", clave);
                            clave = dataw2[nui2 + 52];
                            writer.WriteElementString("StateAbbreviationCd", clave);
                            clave = dataw2[nui2 + 54];
                            writer.WriteElementString("ZIPCd", c.FormatZZIRS(clave));


                            writer.WriteEndElement();



                            clave = "";
                            // BirthDt is written even when the conversion returns "", unlike the
                            // header birth dates, which are left out in that case.
                            clave = fc.fConviertedd_mm_YYaCCYY_MM_DDE(dataw2[nui2 + 30] + "-" + dataw2[nui2 + 64] + "-" + dataw2[nui2 + 47], base.Ano);
                            writer.WriteElementString("BirthDt", clave);

                            writer.WriteStartElement("EmployerName");
                            clave = "";
                            clave = dataw2[nui2 + 24].Trim();
                            writer.WriteElementString("BusinessNameLine1Txt", clave);
                            writer.WriteEndElement();



                            writer.WriteStartElement("EmployerUSAddress");
                            clave = "";
                            clave = dataw2[nui2 + 25];
                            writer.WriteElementString("AddressLine1Txt", clave);
                            clave = dataw2[nui2 + 26];
                            if (clave.Trim() != "")
                                writer.WriteElementString("AddressLine2Txt", clave);
                            clave = dataw2[nui2 + 27];
                            writer.WriteElementString("CityNm", clave);
                            clave = "";
                            clave = dataw2[nui2 + 44];
                            writer.WriteElementString("StateAbbreviationCd", clave);
                            clave = dataw2[nui2 + 45];
                            writer.WriteElementString("ZIPCd", c.FormatZZIRS(clave));

                            writer.WriteEndElement();



                            clave = dataw2[nui2 + 29];
                            // The employer phone goes through formatear_telefIRS and is left out
                            // when the result is empty.
                            clave = c.formatear_telefIRS(clave);
                            if (clave != "")
                                writer.WriteElementString("EmployerTelephoneNum", clave);



                            clave = dataw2[nui2 + 31];
                            // Slot 31 is converted on its own, without the hyphen joining used for
                            // the other dates; the raw value assigned on the line before is
                            // overwritten.
                            clave = fc.fConviertedd_mm_YYaCCYY_MM_DDE(dataw2[nui2 + 31], base.Ano);
                            if (clave != "")
                                writer.WriteElementString("CeaseOperationsDt", clave);




                            // ElectronicFilingCnfrmNum (slot 48) and ControlNum (slot 38) are
                            // written as stored even when empty; the SSN (slot 1) and EIN (slot
                            // 32) below have dashes removed.
                            clave = dataw2[nui2 + 48];
                            writer.WriteElementString("ElectronicFilingCnfrmNum", clave);


                            clave = dataw2[nui2 + 38];
                            writer.WriteElementString("ControlNum", clave);


                            clave = dataw2[nui2 + 1];
                            writer.WriteElementString("SSN", clave.Replace("-", ""));


                            clave = dataw2[nui2 + 32];
                            writer.WriteElementString("EIN", clave.Replace("-", ""));



                            clave = dataw2[nui2 + 42];
                            clave = clave.Trim();
                            // The employer name control is cut to 3 characters. An empty value
                            // fails the return but is still written.
                            if (clave.Length > 2)
                            {
                                // Example: "  AB " trims to "AB", which is not longer than 2, so
                                // it stays "AB"; "ABCD" becomes "ABC"; an all-space value trims to
                                // "" and triggers the error below.
                                clave = clave.Substring(0, 3);
                            }

                            if (clave == "")
                            {
                                correcto = false;
                                listadeerrores.Add("ERROR");
                                listadeerrores.Add("FALTA NUMERO CONTROL IRS - REQUERIDO EN LA W2");
                                listadeerrores.Add("---------------------------------");

                            }
                            writer.WriteElementString("EmployerNameControlTxt", clave);
                            clave = "";
                            clave = dataw2[nui2 + 28];
                            // Health coverage cost (slot 28) and charitable contributions (slot
                            // 41) are written on every W2 through Formatint2.
                            writer.WriteElementString("EmplrSponsoredHealthCvrCostAmt", c.Formatint2(clave));

                            clave = "";
                            clave = dataw2[nui2 + 41];
                            writer.WriteElementString("TotalCharitableContriAmt", c.Formatint2(clave));

                            // Payment-type indicators are written as "X" for each flag slot (35,
                            // 91, 72, 73, 92, 93) that is "1".
                            if (dataw2[35 + nui2] == "1")
                            {
                                writer.WriteElementString("QlfyPhysicianServicesPymtInd", "X");

                            }
                            if (dataw2[91 + nui2] == "1")
                            {
                                writer.WriteElementString("DomesticServicesPaymentInd", "X");

                            }
                            if (dataw2[72 + nui2] == "1")
                            {
                                writer.WriteElementString("AgriculturalLaborSrvcPymtInd", "X");

                            }
                            if (dataw2[73 + nui2] == "1")
                            {
                                writer.WriteElementString("ChurchReligiousOrdSrvcPymtInd", "X");

                            }
                            if (dataw2[92 + nui2] == "1")
                            {
                                writer.WriteElementString("OtherPaymentsInd", "X");

                            }
                            if (dataw2[93 + nui2] == "1")
                            {
                                writer.WriteElementString("OthSrvcSalaryPaymentConceptTxt", "X");

                            }



                            clave = dataw2[nui2 + 2];
                            // WagesAmt uses Formatint while the other W2 amounts here use
                            // Formatint2; slots 2 to 9 and 51 are written even when empty.
                            writer.WriteElementString("WagesAmt", c.Formatint(clave));

                            clave = "";
                            clave = dataw2[nui2 + 3];
                            writer.WriteElementString("CommissionsAmt", c.Formatint2(clave));

                            clave = "";
                            clave = dataw2[nui2 + 4];
                            writer.WriteElementString("ExpenseAllowancesAmt", c.Formatint2(clave));

                            clave = "";
                            clave = dataw2[nui2 + 5];
                            writer.WriteElementString("EmployeeTipsAmt", c.Formatint2(clave));

                            clave = "";
                            clave = dataw2[nui2 + 51];
                            writer.WriteElementString("TotalIncomeAmt", c.Formatint2(clave));

                            clave = "";
                            clave = dataw2[nui2 + 6];
                            writer.WriteElementString("EmployeeReimbursedExpenseAmt", c.Formatint2(clave));

                            clave = "";
                            clave = dataw2[nui2 + 7];
                            writer.WriteElementString("WithholdingAmt", c.Formatint2(clave));

                            clave = "";
                            clave = dataw2[nui2 + 8];
                            writer.WriteElementString("RetirementFundAmt", c.Formatint2(clave));

                            clave = "";
                            clave = dataw2[nui2 + 9];
                            writer.WriteElementString("ContributionsToCODAPlansAmt", c.Formatint2(clave));

                            clave = "";
                            // Up to three exempt-salary groups: amount slots 70, 20 and 90 paired
                            // with code slots 71, 75 and 89. Each group is written only when its
                            // amount is present.
                            clave = dataw2[nui2 + 70];
                            if (clave != "")
                            {
                                writer.WriteStartElement("ExemptSalariesPaidGrp");
                                clave = dataw2[nui2 + 71];
                                writer.WriteElementString("ExemptSalaryPaidCd", clave);
                                clave = dataw2[nui2 + 70];
                                // Within each group the code is written as stored and the amount
                                // through Formatint; the code goes out even when empty, since only
                                // the amount is tested.
                                writer.WriteElementString("ExemptSalaryPaidAmt", c.Formatint(clave));

                                writer.WriteEndElement();
                            }


                            clave = "";
                            clave = dataw2[nui2 + 20];
                            if (clave != "")
                            {
                                writer.WriteStartElement("ExemptSalariesPaidGrp");
                                clave = dataw2[nui2 + 75];
                                writer.WriteElementString("ExemptSalaryPaidCd", clave);
                                clave = dataw2[nui2 + 20];
                                writer.WriteElementString("ExemptSalaryPaidAmt", c.Formatint(clave));

                                writer.WriteEndElement();
                            }

                            clave = "";
                            clave = dataw2[nui2 + 90];
                            if (clave != "")
                            {
                                writer.WriteStartElement("ExemptSalariesPaidGrp");
                                clave = dataw2[nui2 + 89];
                                writer.WriteElementString("ExemptSalaryPaidCd", clave);
                                clave = dataw2[nui2 + 90];
                                writer.WriteElementString("ExemptSalaryPaidAmt", c.Formatint(clave));

                                writer.WriteEndElement();
                            }

                            clave = "";
                            clave = dataw2[nui2 + 23];
                            writer.WriteElementString("SaveAndDoubleMonyProgContriAmt", c.Formatint2(clave));

                            // Social security wages 33, tax 11, Medicare wages 21, Medicare tax
                            // 12, tips 13, and uncollected taxes on tips 14 and 15; each is
                            // written on every W2 through Formatint2.
                            clave = "";
                            clave = dataw2[nui2 + 33];
                            writer.WriteElementString("SocialSecurityWagesAmt", c.Formatint2(clave));

                            clave = "";
                            clave = dataw2[nui2 + 11];
                            writer.WriteElementString("SocialSecurityTaxAmt", c.Formatint2(clave));


                            clave = "";
                            clave = dataw2[nui2 + 21];
                            writer.WriteElementString("MedicareWagesAndTipsAmt", c.Formatint2(clave));

                            clave = "";
                            clave = dataw2[nui2 + 12];
                            writer.WriteElementString("MedicareTaxWithheldAmt", c.Formatint2(clave));

                            clave = "";
                            clave = dataw2[nui2 + 13];
                            writer.WriteElementString("SocialSecurityTipsAmt", c.Formatint2(clave));

                            clave = "";
                            clave = dataw2[nui2 + 14];
                            writer.WriteElementString("UncollectedSocSecTaxOnTipsAmt", c.Formatint2(clave));

                            clave = "";
                            clave = dataw2[nui2 + 15];
                            writer.WriteElementString("UncollectedMedcrTaxOnTipsAmt", c.Formatint2(clave));

                            writer.WriteEndElement();

                        }

                    }
                }

                // The due-diligence form IRS8867 is written only for preparer type "2".
                if (TipopreparadorEsp1ind2 == "2")
                {
                    int contestadas = 0;
                    // A missing 8867 record falls back to the shared empty array, so every slot
                    // below reads "", no question counts as answered, and the fewer-than-five
                    // check fails the return.
                    string[] data1040h8867 = data8867 ?? nulstring;
                    writer.WriteStartElement("IRS8867");
                    writer.WriteAttributeString("documentName", "IRS8867");
                    // id8867 is "" when the 8867 record was missing, which gives this document an
                    // empty documentId.
                    writer.WriteAttributeString("documentId", id8867);


                    // Same name slots as the paid preparer group, but here only an all-empty name
                    // is trimmed. Example: slot 1 "ANA" with slots 2, 6 and 7 empty gives "ANA   "
                    // with three trailing spaces, written as is.
                    clave = DataSetup[1] + " " + DataSetup[2] + " " + DataSetup[6] + " " + DataSetup[7];
                    if (clave == "   ")
                    {
                        clave = clave.Trim();
                    }

                    // A blank preparer name or an empty PTIN fails the return, but both are still
                    // written.
                    if (clave == "")
                    {
                        correcto = false;
                        listadeerrores.Add("ERROR:");
                        listadeerrores.Add("8867 FALTA DATA");
                        listadeerrores.Add("---------------------------------");
                    }
                    writer.WriteElementString("PreparerPersonNm", clave);


                    // PTIN is the setup slot 18 value copied at the start of this call. It is
                    // written before the emptiness test, so an empty PTIN yields both an empty
                    // element and an error entry.
                    writer.WriteElementString("PTIN", base.PTIN);

                    if (base.PTIN == "")
                    {
                        correcto = false;

                        listadeerrores.Add("ERROR:");
                        listadeerrores.Add("8867 Preparer PTIN ");
                        listadeerrores.Add("---------------------------------");
                    }

                    // contestadas counts the questions answered. Credit and head-of-household
                    // indicators come from slots 48–50 and 14.
                    if (data1040h8867[48] == "1")
                    {
                        contestadas = contestadas + 1;
                        clave = "X";
                        writer.WriteElementString("EICClaimedInd", clave);
                    }

                    if (data1040h8867[49] == "1")
                    {
                        clave = "X";
                        contestadas = contestadas + 1;
                        writer.WriteElementString("CTCACTCODCClaimedInd", clave);
                    }


                    if (data1040h8867[50] == "1")
                    {
                        clave = "X";
                        contestadas = contestadas + 1;
                        writer.WriteElementString("AOTCClaimedInd", clave);
                    }

                    if (data1040h8867[14] == "1")
                    {
                        clave = "X";
                        contestadas = contestadas + 1;
                        writer.WriteElementString("HOHFilingStatusInd", clave);
                    }

                    clave = "";

                    // Each question is a yes/no pair of slots. The second slot wins when both are
                    // "1", giving "0" over "1" and "NO" over "YES". For three-way questions "N/A"
                    // wins over both.
                    if (data1040h8867[1] == "1")
                    {
                        clave = "1";
                    }


                    if (data1040h8867[2] == "1")
                    {
                        clave = "0";
                    }

                    if (clave != "")
                    {
                        contestadas = contestadas + 1;
                        writer.WriteElementString("TxpyrProvidedOrObtainedInfoInd", clave);
                    }


                    clave = "";

                    if (data1040h8867[3] == "1")
                    {
                        clave = "YES";
                    }

                    if (data1040h8867[4] == "1")
                    {
                        clave = "NO";
                    }
                    // Example: slots 3 and 4 both "1" give "NO", and slot 13 "1" turns either into
                    // "N/A"; with none set the element is left out and not counted.
                    if (data1040h8867[13] == "1")
                    {
                        clave = "N/A";
                    }

                    if (clave != "")
                    {
                        contestadas = contestadas + 1;
                        writer.WriteElementString("CompleteApplicableWorksheetCd", clave);
                    }

                    clave = "";
                    if (data1040h8867[5] == "1")
                    {
                        clave = "1";
                    }
                    if (data1040h8867[6] == "1")
                    {
                        clave = "0";
                    }

                    if (clave != "")
                    {
                        contestadas = contestadas + 1;
                        writer.WriteElementString("SatisfyKnowledgeRequirementInd", clave);
                    }

                    clave = "";
                    if (data1040h8867[7] == "1")
                    {
                        clave = "1";
                    }
                    if (data1040h8867[8] == "1")
                    {
                        clave = "0";
                    }

                    if (clave != "")
                    {
                        contestadas = contestadas + 1;
                        writer.WriteElementString("IncorIncmplInconInfoInd", clave);
                    }

                    clave = "";
                    if (data1040h8867[9] == "1")
                    {
                        clave = "1";
                    }
                    if (data1040h8867[10] == "1")
                    {
                        clave = "0";
                    }
                    if (clave != "")
                    {
                        contestadas = contestadas + 1;
                        writer.WriteElementString("MakeInquiryInd", clave);
                    }


                    clave = "";
                    if (data1040h8867[11] == "1")
                    {
                        clave = "1";
                    }
                    if (data1040h8867[12] == "1")
                    {
                        clave = "0";
                    }

                    if (clave != "")
                    {
                        contestadas = contestadas + 1;
                        writer.WriteElementString("DocumentInquiryInd", clave);
                    }

                    clave = "";
                    if (data1040h8867[17] == "1")
                    {
                        clave = "1";
                    }
                    if (data1040h8867[18] == "1")
                    {
                        clave = "0";
                    }

                    if (clave != "")
                    {
                        contestadas = contestadas + 1;
                        writer.WriteElementString("SatisfyRecordRetentionRqrInd", clave);
                    }


                    // Slot 100 holds a work-paper name and does not count toward contestadas.
                    if (data1040h8867[100] != "")
                    {
                        writer.WriteElementString("WorkPaperDocumentNm", data1040h8867[100]);
                    }



                    clave = "";
                    if (data1040h8867[19] == "1")
                    {
                        clave = "1";
                    }
                    if (data1040h8867[20] == "1")
                    {
                        clave = "0";
                    }
                    if (clave != "")
                    {
                        contestadas = contestadas + 1;
                        writer.WriteElementString("SubstantiateCrEligibilityInd", clave);
                    }

                    clave = "";
                    if (data1040h8867[21] == "1")
                    {
                        clave = "YES";
                    }
                    if (data1040h8867[22] == "1")
                    {
                        clave = "NO";
                    }
                    if (data1040h8867[51] == "1")
                    {
                        clave = "N/A";
                    }

                    if (clave != "")
                    {
                        contestadas = contestadas + 1;
                        writer.WriteElementString("PrevDisallowedOrReducedCrCd", clave);
                    }

                    clave = "";
                    if (data1040h8867[23] == "1")
                    {
                        clave = "YES";
                    }
                    if (data1040h8867[24] == "1")
                    {
                        clave = "NO";
                    }
                    if (data1040h8867[25] == "1")
                    {
                        clave = "N/A";
                    }
                    if (clave != "")
                    {
                        contestadas = contestadas + 1;
                        writer.WriteElementString("CompleteRequiredRecertFormCd", clave);
                    }

                    clave = "";
                    if (data1040h8867[26] == "1")
                    {
                        clave = "YES";
                    }
                    if (data1040h8867[27] == "1")
                    {
                        clave = "NO";
                    }
                    if (data1040h8867[28] == "1")
                    {
                        clave = "N/A";
                    }

                    if (clave != "")
                    {
                        contestadas = contestadas + 1;
                        writer.WriteElementString("QstnToCompleteCorrectSchCCd", clave);
                    }

                    clave = "";
                    if (data1040h8867[29] == "1")
                    {
                        clave = "1";
                    }
                    if (data1040h8867[30] == "1")
                    {
                        clave = "0";
                    }

                    if (clave != "")
                    {
                        writer.WriteElementString("EICEligibleClaimQlfyChildInd", clave);
                        contestadas = contestadas + 1;
                    }

                    clave = "";
                    if (data1040h8867[31] == "1")
                    {
                        clave = "1";
                    }
                    if (data1040h8867[32] == "1")
                    {
                        clave = "0";
                    }

                    if (clave != "")
                    {
                        contestadas = contestadas + 1;
                        writer.WriteElementString("ExplainLiveWithChldRqrClaimInd", clave);
                    }

                    clave = "";
                    if (data1040h8867[33] == "1")
                    {
                        clave = "YES";
                    }
                    if (data1040h8867[34] == "1")
                    {
                        clave = "NO";
                    }
                    if (data1040h8867[35] == "1")
                    {
                        clave = "N/A";
                    }

                    if (clave != "")
                    {
                        contestadas = contestadas + 1;
                        writer.WriteElementString("ExplainTiebreakerRulesCd", clave);
                    }

                    clave = "";
                    if (data1040h8867[36] == "1")
                    {
                        clave = "1";
                    }
                    if (data1040h8867[37] == "1")
                    {
                        clave = "0";
                    }
                    if (clave != "")
                    {
                        contestadas = contestadas + 1;
                    }

                    // Count and write test the same value, so answering this question both adds
                    // one to contestadas and writes USCitizenOrNationalInd.
                    if (clave != "")
                    {
                        writer.WriteElementString("USCitizenOrNationalInd", clave);
                    }

                    clave = "";
                    if (data1040h8867[38] == "1")
                    {
                        clave = "YES";
                    }
                    if (data1040h8867[39] == "1")
                    {
                        clave = "NO";
                    }
                    if (data1040h8867[40] == "1")
                    {
                        clave = "N/A";
                    }


                    if (clave != "")
                    {
                        contestadas = contestadas + 1;
                        writer.WriteElementString("ExplainLiveWithChldRqrClaimCd", clave);
                    }

                    clave = "";
                    if (data1040h8867[41] == "1")
                    {
                        clave = "YES";
                    }
                    if (data1040h8867[42] == "1")
                    {
                        clave = "NO";
                    }
                    if (data1040h8867[43] == "1")
                    {
                        clave = "N/A";
                    }

                    if (clave != "")
                    {
                        contestadas = contestadas + 1;
                        writer.WriteElementString("ExplainRuleClmCrDivPrnts8332Cd", clave);
                    }

                    clave = "";
                    if (data1040h8867[44] == "1")
                    {
                        clave = "1";
                    }
                    if (data1040h8867[45] == "1")
                    {
                        clave = "0";
                    }

                    if (clave != "")
                    {
                        contestadas = contestadas + 1;
                        writer.WriteElementString("SubstProvQlfyTuitionExpnssInd", clave);
                    }

                    clave = "";
                    if (data1040h8867[15] == "1")
                    {
                        clave = "1";
                    }

                    if (data1040h8867[16] == "1")
                    {
                        clave = "0";
                    }
                    if (clave != "")
                    {
                        contestadas = contestadas + 1;

                        writer.WriteElementString("EligibleClaimHOHInd", clave);
                    }

                    clave = "";
                    if (data1040h8867[46] == "1")
                    {
                        clave = "1";
                    }
                    if (data1040h8867[47] == "1")
                    {
                        clave = "0";
                    }
                    if (clave != "")
                    {
                        contestadas = contestadas + 1;

                        writer.WriteElementString("CrEligibilityCertificationInd", clave);
                    }

                    // Fewer than five answered questions fails the return.
                    if (contestadas < 5)
                    {
                        correcto = false;

                        listadeerrores.Add("ERROR:");
                        listadeerrores.Add("8867 FALTA CONTESTAR PREGUNTAS");
                        listadeerrores.Add("---------------------------------");
                    }
                    writer.WriteEndElement();
                }



                writer.WriteEndElement();

                // Flush and Close finish the file. archiboCreado is updated only after that, so
                // when an exception occurs earlier it still holds the previous path.
                writer.Flush();
                writer.Close();
      
                archiboCreado = achivoaguardar;
                // Debug only: validates against a fixed local schema and opens the file.
                if (derbugin)
                                {
                     string esquema = "D:\\imp\\publico21\\irsnew\\IMF_Schema_2022v1.0\\efile1040x_schema_2022v1.0\\efile1040x_2022v1.0\\2022v1.0\\IndividualIncomeTax\\Ind1040SSPR\\Return1040SSPR.xsd";
                                    esquema = "D:\\imp\\publico21\\irsnew\\IMF_Schema_2021v5.1\\efile1040x_schema_2021v5.1\\efile1040x_2021v5.1\\2021v5.1\\IndividualIncomeTax\\Ind1040SSPR\\Return1040SSPR.xsd";
                    validarXlm(achivoaguardar, esquema, 1);
                    new automlib.lasador_de_programas(achivoaguardar).Launch();
                }

                // A complete file whose data checks failed returns false here while archiboCreado
                // already names that file; listadeerrores then holds the reasons.
                return correcto;
            }
            catch (Exception e)
            {
                // Any exception ends here, including index errors from short records and the
                // Substring on heding 28; the file written so far is closed and left in place, and
                // archiboCreado keeps its earlier value.
                if (writer != null) writer.Close();
                correcto = false;

                listadeerrores.Add("ERROR");
                // The stack trace, not the exception message, follows the "GENERAL XLM" label.
                listadeerrores.Add("GENERAL XLM" + e.StackTrace);
                listadeerrores.Add("---------------------------------");

                return false;
            }
        
            
        }

        /// <summary>
        /// Writes the submission manifest for the same return. It uses the same date slots as the
        /// return header and the primary SSN from heding[28] without the intercambiaconyuge swap.
        /// </summary>
        public bool Guarda_Sumitionmanifest(string achivoaguardar, string[] heding, string clienteid, string EFIN, string TSubmissionID,string taxyearr)
        {
            try
            {
                // Failures here go only to c.trampa; listadeerrores is not touched, and the result
                // is true unless an exception is thrown.
                string clavex = "";

                System.Xml.XmlWriterSettings settings = new System.Xml.XmlWriterSettings();
                settings.Encoding = new UTF8Encoding(false);
                settings.Indent = true;
                settings.OmitXmlDeclaration = false;
                settings.ConformanceLevel = System.Xml.ConformanceLevel.Document;

                System.Xml.XmlWriter writer = System.Xml.XmlWriter.Create(achivoaguardar, settings);


                // Written explicitly as the first node, so it becomes the document's XML
                // declaration.
                writer.WriteProcessingInstruction("xml", "version=\"1.0\" encoding=\"UTF-8\"");
                // The manifest root uses the same default namespace and efile prefix declaration
                // as the Return root.
                writer.WriteStartElement("IRSSubmissionManifest", "http://www.irs.gov/efile");
                writer.WriteAttributeString("xmlns", "efile", null, "http://www.irs.gov/efile");

                writer.WriteElementString("SubmissionId", TSubmissionID);
                writer.WriteElementString("EFIN", EFIN);

                clavex = "";
                writer.WriteElementString("TaxYr", taxyearr);
                clavex = "IRS";
                writer.WriteElementString("GovernmentCd", clavex);

                // FederalSubmissionTypeCd is "1040PR", matching the ReturnTypeCd in the return
                // header; GovernmentCd is "IRS" on every manifest.
                clavex = "1040PR";
                writer.WriteElementString("FederalSubmissionTypeCd", clavex);

               // The period dates use the same heding slots and converter as the return header, so
               // the two files agree as long as the same heding array is passed to both.
               clavex = fc.fechaEntraYYYY_MM_DDPAdea(heding[14] + "-" + heding[13] + "-" + heding[12]);
                writer.WriteElementString("TaxPeriodBeginDt", clavex);

                clavex = fc.fechaEntraYYYY_MM_DDPAdea(heding[15] + "-" + heding[16] + "-" + heding[21]);
                writer.WriteElementString("TaxPeriodEndDt", clavex);

                clavex = heding[28].Replace("-", "");
                writer.WriteElementString("TIN", clavex);

                writer.WriteEndElement();
                writer.Flush();
                writer.Close();
                archiboCreado = achivoaguardar;
                // In debug mode the file is opened before it is validated, the reverse of
                // Guarda_1040, and the report file uses number 2.
                if (derbugin)
                {
                    new automlib.lasador_de_programas(achivoaguardar).Launch();
                }

                if (derbugin)
                {
                    string esquema ="D:\\imp\\publico21\\irsnew\\IMF_Schema_2022v1.0\\efile1040x_schema_2022v1.0\\efile1040x_2022v1.0\\2022v1.0\\IndividualIncomeTax\\Ind1040SSPR\\Return1040SSPR.xsd";
                    esquema = "D:\\imp\\publico21\\irsnew\\IMF_Schema_2022v1.0\\efile1040x_schema_2022v1.0\\efile1040x_2022v1.0\\2022v1.0\\Common\\efileAttachments.xsd";
                    validarXlm(achivoaguardar, esquema,2);
                }
                return true;

            }
            catch (Exception e)
            {
                // On failure the message goes to c.trampa and the method returns false.
                c.trampa("eror xlm Sm"+e.Message);
                return false;
            }
        }


        /// <summary>
        /// Builds a payroll return package in three files: the SOAP envelope at achivoaguardar, the
        /// return data at "1" + name, and a MIME text file at "3" + name + ".TXT" that contains
        /// both. The prefixes go in front of the whole argument, so it is meant to be a bare file
        /// name.
        /// </summary>
        public bool Guarda_94xlm(string achivoaguardar, string[] data, string[] CompanyData, int planilla,string[] data2)
       {
           // Both outer writers are declared before the try so the catch can close whichever was
           // opened; the envelope writer is local and is closed right after its content is
           // written.
           System.IO.StreamWriter writerr = null;
           System.Xml.XmlWriter writer2 = null;
           try
           {
            System.Xml.XmlWriterSettings settings = new System.Xml.XmlWriterSettings();
            settings.Indent = true;
            settings.IndentChars = "\t";
            // Fragment conformance lets the writer produce output without an XML declaration.
            settings.ConformanceLevel = System.Xml.ConformanceLevel.Fragment;
            settings.NewLineChars = "\n";
               settings.NewLineOnAttributes = true;

            System.Xml.XmlWriter writer = System.Xml.XmlWriter.Create(achivoaguardar, settings);

            string origenid = "12458ghjk";
            
            // origenid and locasionn are the package's two link keys: origenid pairs
            // OriginHeaderReference with the OriginId below, and locasionn pairs ItemReference
            // with the ContentLocation element and the Content-Location header of the return data
            // part.
            string locasionn = "locasionnn12458ghjk";
            // The SOAP, xsi and efile prefixes are declared on the envelope root; later
            // WriteStartElement calls that pass a prefix with a null namespace resolve it against
            // these declarations.
            writer.WriteStartElement("SOAP", "Envelope", "http://schemas.xmlsoap.org/soap/envelope/");
            writer.WriteAttributeString("xmlns", "xsi", null, "http://www.w3.org/2001/XMLSchema-instance");
                writer.WriteAttributeString("xmlns", "efile", null, "http://www.irs.gov/efile");
            writer.WriteAttributeString("xsi", "schemaLocation", null, "http://schemas.xmlsoap.org/soap/envelope/../message/SOAP.xsd http://www.irs.gov/efile ../message/efileMessage.xsd");

            writer.WriteStartElement("SOAP", "Header", null);
                writer.WriteStartElement("efile", "TransmissionHeader", null);
                writer.WriteElementString("TransmissionId",TransmissionId) ;
                writer.WriteElementString("Timestamp", "2001-12-17T09:30:47Z");
                    writer.WriteStartElement("Transmitter");
                    writer.WriteElementString("ETIN", "0009");
                    writer.WriteEndElement();
                writer.WriteElementString("ProcessType", "T");

                    writer.WriteStartElement("TransmissionManifest");
                    // originHeaderCount is "1" because exactly one OriginHeaderReference follows.
                    writer.WriteAttributeString("originHeaderCount", "1");

                        writer.WriteStartElement("OriginHeaderReference");
                        // The same origin id links the transmission manifest to the origin header
                        // below.
                        writer.WriteAttributeString("originId", origenid);
                        writer.WriteEndElement();
                    writer.WriteEndElement();

                writer.WriteEndElement();


            writer.WriteEndElement();

            writer.WriteStartElement("SOAP", "body", null);

            writer.WriteStartElement("efile", "OriginHeader", null);
            writer.WriteStartElement("ReturnOriginHeader");
            writer.WriteElementString("OriginId", origenid);
            writer.WriteElementString("Timestamp", "2001-12-17T09:30:47Z");

            writer.WriteStartElement("OriginManifest");
            // itemCount is "1" because exactly one ItemReference follows.
            writer.WriteAttributeString("itemCount", "1");

                // The content location ties the origin manifest to the MIME part that carries the
                // return data.
                writer.WriteStartElement("ItemReference");
                writer.WriteAttributeString("contentLocation", locasionn);
                writer.WriteEndElement();



            writer.WriteEndElement();



            writer.WriteStartElement("Originator");
            writer.WriteElementString("EFIN", "1252e");


            writer.WriteElementString("Type", "ERO");
            writer.WriteEndElement();

            writer.WriteElementString("ISPNumber", "1252e");

            writer.WriteEndElement();



            writer.WriteEndElement();
            
            writer.WriteEndElement();
            writer.WriteEndElement();

            writer.Flush();
            // The envelope must be closed before it is loaded back, since the first MIME part
            // copies its full text.
            writer.Close();

            // One XmlDocument serves both MIME parts: it is loaded with the envelope here and
            // reloaded with the return data near the end, and its text is copied into the MIME
            // file after each load.
            System.Xml.XmlDocument doc = new System.Xml.XmlDocument();
            // With no resolver, loading the file does not fetch external resources.
            doc.XmlResolver = null;
            doc.Load(achivoaguardar);
            // Opened before the return data is written. It is filled in two steps and closed at
            // the end, or in the catch on a failure.
            writerr = new System.IO.StreamWriter("3"+achivoaguardar + ".TXT");
            // The header lines declare a multipart/related package whose parts are separated by
            // the MIME94xBoundary line; each part starts with that boundary and its own headers,
            // and the closing boundary with a trailing "--" is written at the end.
            writerr.WriteLine("MIME-Version: 1.0");
            writerr.WriteLine("Content-Type: Multipart/Related; boundary=MIME94xBoundary; type=text/xml;");
            writerr.WriteLine("X-eFileRoutingCode: 94x");
            writerr.WriteLine("Content-Description: Tax return");
            writerr.WriteLine("--MIME94xBoundary");
            writerr.WriteLine("Content-Type: text/xml; charset=UTF-8");
            writerr.WriteLine("Content-Transfer-Encoding: 8bit");
            // The envelope part is labeled Envelope94x; only the return data part uses locasionn
            // as its Content-Location.
            writerr.WriteLine("Content-Location: Envelope94x");
            // The envelope goes in the first MIME part, and the return data part follows after the
            // boundary.
            writerr.Write(doc.InnerXml);
            writerr.WriteLine();
            writerr.WriteLine("--MIME94xBoundary");
            writerr.WriteLine("Content-Type: text/xml; charset=UTF-8");
            writerr.WriteLine("Content-Transfer-Encoding: 8bit");
            writerr.WriteLine("Content-Location: " + locasionn);
            // The return data writer reuses the envelope settings, so it also uses fragment
            // conformance and tab indentation. Its output goes to the path with "1" in front,
            // which is loaded back later for the second MIME part.
            writer2 =System.Xml.XmlWriter.Create("1"+achivoaguardar, settings);
          
            writer2.WriteStartElement("ReturnData", "http://www.irs.gov/efile");
            writer2.WriteAttributeString("documentCount", "1");
            writer2.WriteAttributeString("xmlns", "xsi", null, "http://www.w3.org/2001/XMLSchema-instance");

            // planilla 1 selects the 940-PR schema and form, and 2 selects the 941-PR.
            if (planilla == 1)
            {
                writer2.WriteAttributeString("xsi", "schemaLocation", null, "http://www.irs.gov/efile ReturnData940PR.xsd");

            }
            if (planilla == 2)
            {
                writer2.WriteAttributeString("xsi", "schemaLocation", null, "http://www.irs.gov/efile ReturnData941PR.xsd");

            }


            writer2.WriteElementString("ContentLocation", locasionn);

            writer2.WriteStartElement("ReturnHeader94x");
            writer2.WriteAttributeString("documentId", "nombredocum");
            
            writer2.WriteElementString("ElectronicPostmark", "2001-12-17T09:30:47Z");
            writer2.WriteElementString("TaxPeriodEndDate", "1967-08-13");
            writer2.WriteElementString("DisasterRelief", "!");
            
            
                writer2.WriteElementString("ISPNumber", "000000");
            
            writer2.WriteStartElement("PreparerFirm");
            writer2.WriteElementString("EIN", "");
            writer2.WriteElementString("BusinessName1", " kjhkj");
            writer2.WriteElementString("BusinessName2", "#");
            writer2.WriteElementString("Address1", "xxxx");
            writer2.WriteElementString("Address2", "xxxx");
            writer2.WriteElementString("City", "xxxx");
            writer2.WriteElementString("State", "xxxx");
            writer2.WriteElementString("ZIPCode", "xxxx");
            writer2.WriteEndElement();

            writer2.WriteElementString("SoftwareId", "00000000");
            // Any planilla other than 1 is labeled "941PR" here, while only 1 and 2 write a form
            // body below; planilla 3, for example, gives a 941PR header with no form and no
            // schemaLocation.
            writer2.WriteElementString("ReturnType", planilla == 1 ? "940PR" : "941PR");

            writer2.WriteStartElement("Business");
            // Business data comes from CompanyData: EIN slot 12, name 37, address 1, city 35,
            // state 3 and ZIP 4, all written as stored.
            writer2.WriteElementString("EIN", CompanyData[12]);
            writer2.WriteElementString("BusinessName1", CompanyData[37]);
            writer2.WriteElementString("BusinessName2", "#");
            writer2.WriteElementString("InCareOfNameLine", "Linetyty");

            writer2.WriteStartElement("USAddress");
            writer2.WriteElementString("AddressLine", CompanyData[1]);
            
            
            
            writer2.WriteElementString("City", CompanyData[35]);
            writer2.WriteElementString("State", CompanyData[3]);
            writer2.WriteElementString("ZIPCode", CompanyData[4]);
            writer2.WriteEndElement();
            writer2.WriteEndElement();

            writer2.WriteStartElement("Preparer");
            
            writer2.WriteElementString("Name", "xxxx");
            writer2.WriteElementString("SSN", "xxxx");
            
            writer2.WriteElementString("Phone", "xxxx");
            writer2.WriteElementString("EmailAddress", "xxxx");
            
            writer2.WriteElementString("SelfEmployed", "X");
            writer2.WriteEndElement();


            writer2.WriteStartElement("ReturnSigner");
            
            writer2.WriteElementString("Name", "xxxx");
            writer2.WriteElementString("Title", "xxxx");
            writer2.WriteElementString("Phone", "xxxx");
            writer2.WriteElementString("EmailAddress", "xxxx");
            writer2.WriteElementString("Signature", "xxxx");
            writer2.WriteElementString("DateSigned", "1967-08-13");
            writer2.WriteEndElement();


            writer2.WriteStartElement("ThirdPartyAuthorization");
            writer2.WriteElementString("AuthorizeThirdParty", "X");
            writer2.WriteElementString("DesigneeName", "xxxx");
            writer2.WriteElementString("DesigneePhone", "xxxx");
            writer2.WriteElementString("DPIN", "xxxx");
            
            writer2.WriteEndElement();
            
            writer2.WriteEndElement();

            if (planilla == 1)
            {
                //940
                writer2.WriteStartElement("IRS940PR");
                writer2.WriteAttributeString("documentId", "-");
                // Single-state code is data[1] plus data[2]. It is written only when the
                // multi-state flag (slot 27) is not "1".
                string clave = data[1];
                // Slots 36 to 39 each add one indicator when exactly "1": amended, successor
                // employer, no payments and final return; slot 28 below adds CreditReduction the
                // same way.
                if (data[36] == "1")
                {
                    writer2.WriteElementString("AmendedReturn", "X");
                }
                if (data[37] == "1")
                {
                    writer2.WriteElementString("SuccessorEmployer", "X");
                }
                if (data[38] == "1")
                {
                    writer2.WriteElementString("NoPayments", "X");
                }
                if (data[39] == "1")
                {
                    writer2.WriteElementString("FinalReturn", "X");
                }
                if (data[27] != "1")
                {
                    writer2.WriteElementString("SingleStateCode", data[1] + data[2]);
                }  

                if (data[27] == "1")
                {
                    writer2.WriteElementString("MultiStateContribution", "X");
                    
                }
                
                if (data[28] == "1")
                {
                    writer2.WriteElementString("CreditReduction", "X");
                    
                }

                // Amounts are copied as stored, with no formatting: total wages slot 3, exempt
                // wages 4, over the limit 5, total exempt 6, taxable 7, then slots 8 to 12 for the
                // tax, maximum credit, adjusted tax, deposits and balance due.
                writer2.WriteElementString("TotalWages", data[3]);
                writer2.WriteStartElement("ExemptWages");
                writer2.WriteElementString("ExemptWagesAmt", data[4]);
                writer2.WriteStartElement("ExemptionCategory");
                // ExemptionCategory gets one indicator per slot 30 to 34 set to "1"; the wrapper
                // is written even when none is set.
                if (data[30] == "1")
                {
                    writer2.WriteElementString("FringeBenefits", "X");
                }
                if (data[31] == "1")
                {
                    writer2.WriteElementString("GroupTermLifeIns", "X");
                }
                if (data[32] == "1")
                {
                    writer2.WriteElementString("RetirementPension", "X");
                }
                if (data[33] == "1")
                {
                    writer2.WriteElementString("DependentCare", "X");
                }
                if (data[34] == "1")
                {
                    writer2.WriteElementString("OtherExemption", "X");
                }
                
                writer2.WriteEndElement();
                writer2.WriteEndElement();
                writer2.WriteElementString("WagesOverLimitAmt", data[5]);
                writer2.WriteElementString("TotalExemptWagesAmt", data[6]);
                writer2.WriteElementString("TotalTaxableWagesAmt", data[7]);

                writer2.WriteElementString("FUTATaxBeforeAdjustmentsAmt", data[8]);
                writer2.WriteElementString("MaximumCreditAmt", data[9]);
                writer2.WriteElementString("FUTATaxAfterAdjustments", data[10]);
                writer2.WriteElementString("TotalTaxDepositedAmt", data[11]);
                writer2.WriteElementString("BalanceDue", data[12]);

                // Quarterly liabilities come from slots 16 to 19 and the yearly total from slot
                // 20, copied as stored.
                writer2.WriteElementString("Quarter1LiabilityAmt", data[16]);
                writer2.WriteElementString("Quarter2LiabilityAmt", data[17]);
                writer2.WriteElementString("Quarter3LiabilityAmt", data[18]);
                writer2.WriteElementString("Quarter4LiabilityAmt", data[19]);
                writer2.WriteElementString("TotalYearLiabilityAmt", data[20]);

                writer2.WriteEndElement();
            
            }
            
            if (planilla == 2)
            {

                //941
                writer2.WriteStartElement("IRS941PR");
                writer2.WriteAttributeString("documentId", "name3");
                writer2.WriteElementString("DepositStateCode", "PR");

                // Final return from slot 44 and seasonal employer from slot 45, each written as
                // "X" when exactly "1".
                if (data[44] == "1")
                {
                    writer2.WriteElementString("FinalReturn", "X");
                }


                // Final wages date from slots 34, 33 and 32, joined with hyphens.
                writer2.WriteElementString("DateFinalWagesPaid", data[34] + "-" + data[33] + "-" + data[32]);
                
                
                if (data[45] == "1")
                {
                    writer2.WriteElementString("SeasonalEmployer", "X");

                }
                // Employees from slot 1, then the tax lines from slots 5 to 18; sick pay (14) is
                // written before fractions of cents (13), so element order does not follow slot
                // order. All values go out unformatted.
                writer2.WriteElementString("NumberOfEmployees", data[1]);

                writer2.WriteElementString("TaxableSocialSecurityWages", data[5]);
                writer2.WriteElementString("TaxOnSocialSecurityWages", data[6]);
                writer2.WriteElementString("TaxableSocialSecurityTips", data[7]);
                writer2.WriteElementString("TaxOnSocialSecurityTips", data[8]);
                writer2.WriteElementString("TaxableMedicareWagesTips", data[9]);
                writer2.WriteElementString("TaxOnMedicareWagesTips", data[10]);
                writer2.WriteElementString("TotalSocialSecurityMedTaxes", data[11]);
                writer2.WriteElementString("SickPayAdjustment", data[14]);
                writer2.WriteElementString("FractionsOfCentsAdjustment", data[13]);
               writer2.WriteElementString("TotalAdjustmentSSMedicareTaxes", data[16]);
                writer2.WriteElementString("AdjustedTotalSSMedicareTaxes", data[17]);
                writer2.WriteElementString("TotalDepositsOverpaymentForQtr", data[18]);
                
                if (data[19] != "")
                {
                    writer2.WriteStartElement("CobraAssistance");
                    writer2.WriteElementString("CobraPremiumPayments", data[19]);
                    writer2.WriteElementString("NumberOfRecipients", data[20]);
                    writer2.WriteEndElement();

                }
                writer2.WriteElementString("PaymentCreditTotal", data[21]);
                writer2.WriteElementString("BalanceDue", data[24]);

                // Monthly liabilities are written only when slot 42 marks a semiweekly depositor.
                if (data[42] == "1")
                {
                    writer2.WriteElementString("SemiweeklyScheduleDepositor", "X");
                    writer2.WriteElementString("Month1Liability", data[28]);
                    writer2.WriteElementString("Month2Liability", data[29]);
                    writer2.WriteElementString("Month3Liability", data[30]);
                    writer2.WriteElementString("TotalQuarterLiability", data[31]);
                }
                

                writer2.WriteEndElement();

                // Schedule B layout: days 1–31 of month 1 are data2[1..31], month 2 is [32..62]
                // and month 3 is [63..93]. Monthly totals are [95], [96] and [97] and the quarter
                // total is [94], so data2 needs at least 98 slots.
                if (data2 != null)
                {
                    writer2.WriteStartElement("IRS941PRScheduleB");
                    writer2.WriteAttributeString("documentId", "name4");
                    writer2.WriteStartElement("Month1Liabilities");
                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "01");
                            writer2.WriteValue(data2[1]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "02");
                            writer2.WriteValue(data2[2]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "03");
                            writer2.WriteValue(data2[3]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "04");
                            writer2.WriteValue(data2[4]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "05");
                            writer2.WriteValue(data2[5]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "06");
                            writer2.WriteValue(data2[6]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "07");
                            writer2.WriteValue(data2[7]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "08");
                            writer2.WriteValue(data2[8]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "09");
                            writer2.WriteValue(data2[9]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "10");
                            writer2.WriteValue(data2[10]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "11");
                            writer2.WriteValue(data2[11]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "12");
                            writer2.WriteValue(data2[12]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "13");
                            writer2.WriteValue(data2[13]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "14");
                            writer2.WriteValue(data2[14]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "15");
                            writer2.WriteValue(data2[15]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "16");
                            writer2.WriteValue(data2[16]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "17");
                            writer2.WriteValue(data2[17]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "18");
                            writer2.WriteValue(data2[18]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "19");
                            writer2.WriteValue(data2[19]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "20");
                            writer2.WriteValue(data2[20]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "21");
                            writer2.WriteValue(data2[21]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "22");
                            writer2.WriteValue(data2[22]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "23");
                            writer2.WriteValue(data2[23]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "24");
                            writer2.WriteValue(data2[24]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "25");
                            writer2.WriteValue(data2[25]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "26");
                            writer2.WriteValue(data2[26]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "27");
                            writer2.WriteValue(data2[27]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "28");
                            writer2.WriteValue(data2[28]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "29");
                            writer2.WriteValue(data2[29]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "30");
                            writer2.WriteValue(data2[30]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "31");
                            writer2.WriteValue(data2[31]);
                            writer2.WriteEndElement();

                            writer2.WriteEndElement();

                    writer2.WriteElementString("TotalMonth1Liability",data2[95]);


                    writer2.WriteStartElement("Month2Liabilities");
                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "01");
                            writer2.WriteValue(data2[32]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "02");
                            writer2.WriteValue(data2[33]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "03");
                            writer2.WriteValue(data2[34]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "04");
                            writer2.WriteValue(data2[35]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "05");
                            writer2.WriteValue(data2[36]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "06");
                            writer2.WriteValue(data2[37]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "07");
                            writer2.WriteValue(data2[38]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "08");
                            writer2.WriteValue(data2[39]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "09");
                            writer2.WriteValue(data2[40]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "10");
                            writer2.WriteValue(data2[41]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "11");
                            writer2.WriteValue(data2[42]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "12");
                            writer2.WriteValue(data2[43]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "13");
                            writer2.WriteValue(data2[44]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "14");
                            writer2.WriteValue(data2[45]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "15");
                            writer2.WriteValue(data2[46]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "16");
                            writer2.WriteValue(data2[47]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "17");
                            writer2.WriteValue(data2[48]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "18");
                            writer2.WriteValue(data2[49]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "19");
                            writer2.WriteValue(data2[50]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "20");
                            writer2.WriteValue(data2[51]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "21");
                            writer2.WriteValue(data2[52]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "22");
                            writer2.WriteValue(data2[53]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "23");
                            writer2.WriteValue(data2[54]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "24");
                            writer2.WriteValue(data2[55]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "25");
                            writer2.WriteValue(data2[56]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "26");
                            writer2.WriteValue(data2[57]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "27");
                            writer2.WriteValue(data2[58]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "28");
                            writer2.WriteValue(data2[59]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "29");
                            writer2.WriteValue(data2[60]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "30");
                            writer2.WriteValue(data2[61]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "31");
                            writer2.WriteValue(data2[62]);
                            writer2.WriteEndElement();

                            writer2.WriteEndElement();
                    writer2.WriteElementString("TotalMonth2Liability",data2[96]);


                    writer2.WriteStartElement("Month3Liabilities");
                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "01");
                            writer2.WriteValue(data2[63]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "02");
                            writer2.WriteValue(data2[64]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "03");
                            writer2.WriteValue(data2[65]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "04");
                            writer2.WriteValue(data2[66]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "05");
                            writer2.WriteValue(data2[67]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "06");
                            writer2.WriteValue(data2[68]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "07");
                            writer2.WriteValue(data2[69]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "08");
                            writer2.WriteValue(data2[70]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "09");
                            writer2.WriteValue(data2[71]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "10");
                            writer2.WriteValue(data2[72]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "11");
                            writer2.WriteValue(data2[73]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "12");
                            writer2.WriteValue(data2[74]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "13");
                            writer2.WriteValue(data2[75]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "14");
                            writer2.WriteValue(data2[76]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "15");
                            writer2.WriteValue(data2[77]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "16");
                            writer2.WriteValue(data2[78]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "17");
                            writer2.WriteValue(data2[79]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "18");
                            writer2.WriteValue(data2[80]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "19");
                            writer2.WriteValue(data2[81]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "20");
                            writer2.WriteValue(data2[82]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "21");
                            writer2.WriteValue(data2[83]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "22");
                            writer2.WriteValue(data2[84]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "23");
                            writer2.WriteValue(data2[85]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "24");
                            writer2.WriteValue(data2[86]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "25");
                            writer2.WriteValue(data2[87]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "26");
                            writer2.WriteValue(data2[88]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "27");
                            writer2.WriteValue(data2[89]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "28");
                            writer2.WriteValue(data2[90]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "29");
                            writer2.WriteValue(data2[91]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "30");
                            writer2.WriteValue(data2[92]);
                            writer2.WriteEndElement();

                            writer2.WriteStartElement("LiabilityAmount");
                            writer2.WriteAttributeString("liabilityDay", "31");
                            writer2.WriteValue(data2[93]);
                            writer2.WriteEndElement();

                            writer2.WriteEndElement();
                    writer2.WriteElementString("TotalMonth3Liability", data2[97]);
                    writer2.WriteElementString("TotalQuarterLiability", data2[94]);
                    writer2.WriteEndElement();

                    
                }

           }
          
            writer2.WriteEndElement();
            writer2.Flush();
            writer2.Close();

            // The return data is reloaded so its text can be copied into the second MIME part. The
            // closing boundary ends with "--".
            doc.Load("1"+achivoaguardar);
            writerr.Write(doc.OuterXml);
            writerr.WriteLine();
            writerr.WriteLine("--MIME94xBoundary--");
            writerr.Flush();
            writerr.Close();

            // Returns the result of opening the MIME text file. The other two files are opened
            // first.
            automlib.lasador_de_programas lanza=new automlib.lasador_de_programas("3"+achivoaguardar+".TXT");
            new automlib.lasador_de_programas(achivoaguardar).Launch();

            new automlib.lasador_de_programas("1"+achivoaguardar).Launch();

            return lanza.Launch();
        
        }

        catch (Exception e)
        {
           if (writer2 != null) writer2.Close();
           if (writerr != null) writerr.Close();
           c.trampa( e.Message);
            return false;
        }
           
       }


        /// <summary>
        /// Writes the PR480.2 long-form root with an empty IndividualInfo element. The records read
        /// above are not written into it.
        /// </summary>
        public bool Guarda_Forma499xlm(string achivoaguardar, string clienteid,  string[] heding, string Ano)
        {
            try
            {


                automlib.Efiledataextra intrf = new automlib.Efiledataextra();
                intrf = new automlib.Efiledataextra(Servidor, clienteid);

             
                string[] nulstring = new string[200];
                for (int ert = 0; ert < nulstring.Length; ert++)
                {
                    nulstring[ert] = "";
                    nulstring[ert].Trim();
                }


                    string[] longform = c.BinRecordLectorI(clienteid + dt.FLargaN, Servidor);
                    string[] Setup = c.BinRecordLectorI(dt.SetupyConfig, "");

                System.Xml.XmlWriterSettings settings = new System.Xml.XmlWriterSettings();
                settings.Indent = true;
                settings.OmitXmlDeclaration = false;
                settings.ConformanceLevel = System.Xml.ConformanceLevel.Document;
                settings.NewLineOnAttributes = true;
                settings.Encoding = System.Text.Encoding.UTF8;


                System.Xml.XmlWriter writer = System.Xml.XmlWriter.Create(achivoaguardar, settings);

                writer.WriteStartElement("n1", "PR480.2_2011", "http://Hac.ETie.Tax.schemas2011.LongForm");

                writer.WriteAttributeString("SoftwareId", TSoftwareIdm);
                writer.WriteAttributeString("SoftwareVersion", TSoftwareVersion);
                writer.WriteAttributeString("DocumentId", TFormVersion);
                writer.WriteAttributeString("FreeTaxForm", Verciongratis);
                writer.WriteAttributeString("xmlns", "xsi", null, "http://www.w3.org/2001/XMLSchema-instance");


                writer.WriteStartElement("IndividualInfo");

                writer.WriteEndElement();

                writer.WriteEndElement();

                writer.Flush();
                writer.Close();

                // Prueva opens the written file for inspection.
                if (Prueva)
                {
                    new automlib.lasador_de_programas(achivoaguardar).Launch();
                }


                return true;
            }
            catch (Exception e)
            {
                c.trampa(1, e.Message);


                return false;
            }




        }



        /// <summary>
        /// Writes one W2 element per record in w2, nested inside an outer W2 element.
        /// </summary>
        public bool Guarda_FormaW2xlm(string achivoaguardar, string clienteid, string[] heding, string Ano,string [] w2)
        {
            try
            {

                automlib.Efiledataextra intrf = new automlib.Efiledataextra();
                intrf = new automlib.Efiledataextra(Servidor, clienteid);

                string[] nulstring = new string[200];
                for (int ert = 0; ert < nulstring.Length; ert++)
                {
                    nulstring[ert] = "";
                    nulstring[ert].Trim();
                }

                   string[] Setup = c.BinRecordLectorI(dt.SetupyConfig, "");



                   string clave = "";

                System.Xml.XmlWriterSettings settings = new System.Xml.XmlWriterSettings();
                settings.Indent = true;
                settings.OmitXmlDeclaration = false;
                settings.ConformanceLevel = System.Xml.ConformanceLevel.Document;
                settings.NewLineOnAttributes = true;
                settings.Encoding = System.Text.Encoding.UTF8;
                System.Xml.XmlWriter writer = System.Xml.XmlWriter.Create(achivoaguardar, settings);


           
                writer.WriteStartElement("n1", "PRW2_2011", "http://Hac.ETie.Tax.schemas2011.LongForm");
                writer.WriteAttributeString("SoftwareId", TSoftwareIdm);
                writer.WriteAttributeString("SoftwareVersion", TSoftwareVersion);
                writer.WriteAttributeString("DocumentId", TFormVersion);
                writer.WriteAttributeString("FreeTaxForm", Verciongratis);
                writer.WriteAttributeString("xmlns", "xsi", null, "http://www.w3.org/2001/XMLSchema-instance");




                writer.WriteStartElement("W2");

             

                int gf = 0;
                if (w2 != null)
                {
                    for (; gf < w2.Length; gf++)
                    {

                    // "separador" marks the start of each W2 record. Every field is read at a
                    // fixed offset after it.
                    if (w2[gf] == DSP)
                    {
                        writer.WriteStartElement("W2");

                        
                        writer.WriteElementString("FirstName", w2[gf + 18]);

                        
                        writer.WriteElementString("SurName",  w2[gf + 39]);

                        // In each address, periods in the first part are removed and periods in
                        // the other parts become spaces.
                        writer.WriteElementString("EmployeesMailingAddress", w2[gf + 16].Replace(".", "")+" "+ w2[gf + 17].Replace(".", " ")+" "+ w2[gf + 19].Replace(".", " ")+" "+w2[gf + 22].Replace(".", " "));

                        
                        writer.WriteElementString("EmployersName", w2[gf + 24]);

                    
                        writer.WriteElementString("EmployersMailingAddress", w2[gf + 25].Replace(".", "")+" "+w2[gf + 26].Replace(".", " ")+" "+w2[gf + 27].Replace(".", " ")+" "+w2[gf + 28].Replace(".", " "));

                        
                        writer.WriteElementString("EmployersTelephoneNumber", w2[gf + 29]);


                                        
                        clave = fc.fConviertedd_mm_YYaCCYY_MM_DDE(w2[gf + 31], Ano);

                        if (clave != "")
                        {
                            writer.WriteElementString("CeaseOfOperationsDate", clave);
                        }


                        
                        writer.WriteElementString("ControlNumber", w2[gf + 38]);
                        

                    
                        writer.WriteElementString("SocialSecurityNo", w2[gf + 1].Replace("-",""));



                    
                            clave = "";
                            // Civil status is "M" when slot 34 is "1", otherwise "S".
                            if (w2[34 + gf] == "1")
                            {
                                clave = "M";
                            }
                            else
                            {
                                clave = "S";
                            }

                            writer.WriteElementString("CivilStatus", clave);
                       

                            clave = "";
                      writer.WriteElementString("EmployersIdentNo", w2[gf + 32].Replace("-",""));



                            // Pension date from slots 58, 57 and 30, joined with hyphens. It is
                            // written only when it converts.
                            clave = fc.fConviertedd_mm_YYaCCYY_MM_DDE(w2[gf + 58]+"-"+w2[gf + 57]+"-"+w2[gf + 30], Ano);

                            if (clave != "")
                            {
                                writer.WriteElementString("PensionDate", clave);
                            }

                      writer.WriteElementString("CostOfPensionorAnnuity", c.Formatint(w2[gf + 20]));




                            // Slot 28 feeds both the employer address and the health coverage
                            // cost.
                            writer.WriteElementString("CostEmployeerHealthCoverage", c.Formatint(w2[gf + 28]));


                            writer.WriteElementString("CharitableContributions", c.Formatint(w2[gf + 41]));



                            writer.WriteElementString("Wages", c.Formatint(w2[gf + 2]));


                            writer.WriteElementString("Commissions", c.Formatint(w2[gf + 3]));


                            writer.WriteElementString("Allowances", c.Formatint(w2[gf + 4]));


                            writer.WriteElementString("Tips", c.Formatint(w2[gf + 5]));


                            writer.WriteElementString("Total", c.Formatint(w2[gf + 51]));


                            writer.WriteElementString("ReimbursedExpenses", c.Formatint(w2[gf + 6]));


                            writer.WriteElementString("TaxWithheld", c.Formatint(w2[gf + 7]));


                            writer.WriteElementString("RetirementFund", c.Formatint(w2[gf + 8]));



                            writer.WriteElementString("ContributionsToCODA", c.Formatint(w2[gf + 9]));


                            writer.WriteElementString("SalariesUnderAct324", c.Formatint(w2[gf + 10]));



                            writer.WriteElementString("DuplicateYourMoneyProgram", c.Formatint(w2[gf + 23]));



                            writer.WriteElementString("SocialSecurityWages", c.Formatint(w2[gf + 33]));


                            writer.WriteElementString("SocialSecurityTaxWithheld", c.Formatint(w2[gf + 11]));



                            writer.WriteElementString("MedicareWagesAndTips", c.Formatint(w2[gf + 21]));


                            writer.WriteElementString("MedicareTaxWithheld", c.Formatint(w2[gf + 12]));




                            writer.WriteElementString("SocialSecurityTips", c.Formatint(w2[gf + 13]));

                            writer.WriteElementString("UncollectedSocialSecurityTaxOnTips", c.Formatint(w2[gf + 14]));


                            writer.WriteElementString("UncollectedMedicareTaxOnTips", c.Formatint(w2[gf + 15]));




                            // Slot 23 feeds both DuplicateYourMoneyProgram and
                            // CostOrLivingAllowance.
                            writer.WriteElementString("CostOrLivingAllowance", c.Formatint(w2[gf + 23]));

                          

                      
                            // Slot 62 set to "1" turns both PensionIncome and FederalIncome to
                            // "Y", whatever their own slots (35 and 36) hold.
                            clave = "N";
                            if (w2[35 + gf] == "1")
                            {
                                clave = "Y";

                            }

                            if (w2[62 + gf] == "1")
                            {
                                clave = "Y";

                            }

                            writer.WriteElementString("PensionIncome", clave);


              
                            clave = "N";
                            if (w2[36 + gf] == "1")
                            {
                                clave = "Y";

                            }

                            if (w2[62 + gf] == "1")
                            {
                                clave = "Y";

                            }

                            
                            writer.WriteElementString("FederalIncome", clave);



                        
                        writer.WriteEndElement();
                    }

                }
                }
                writer.WriteEndElement();


                writer.WriteEndElement();
                writer.Flush();
                writer.Close();

                if(Prueva)
                {
                    new automlib.lasador_de_programas(achivoaguardar).Launch();
                }
                return true;
            }
            catch (Exception e)
            {
                c.trampa(1, e.Message);
                return false;
            }




        }


        /// <summary>
        /// Writes the same PR480.2 root and empty IndividualInfo as Guarda_Forma499xlm.
        /// </summary>
        public bool Guarda_Forma486Alm(string achivoaguardar, string clienteid, string[] heding, string Ano)
        {
            try
            {

                automlib.Efiledataextra intrf = new automlib.Efiledataextra();
                intrf = new automlib.Efiledataextra(Servidor, clienteid);

                string[] nulstring = new string[200];
                for (int ert = 0; ert < nulstring.Length; ert++)
                {
                    nulstring[ert] = "";
                    nulstring[ert].Trim();
                }

                string[] longform = c.BinRecordLectorI(clienteid + dt.FLargaN, Servidor);
    string[] Setup = c.BinRecordLectorI(dt.SetupyConfig, "");

                System.Xml.XmlWriterSettings settings = new System.Xml.XmlWriterSettings();
                settings.Indent = true;
                settings.OmitXmlDeclaration = false;
                settings.ConformanceLevel = System.Xml.ConformanceLevel.Document;
                settings.NewLineOnAttributes = true;
                settings.Encoding = System.Text.Encoding.UTF8;
                System.Xml.XmlWriter writer = System.Xml.XmlWriter.Create(achivoaguardar, settings);


                writer.WriteStartElement("n1", "PR480.2_2011", "http://Hac.ETie.Tax.schemas2011.LongForm");
                writer.WriteAttributeString("SoftwareId", TSoftwareIdm);
                writer.WriteAttributeString("SoftwareVersion", TSoftwareVersion);
                writer.WriteAttributeString("DocumentId", TFormVersion);
                writer.WriteAttributeString("FreeTaxForm", Verciongratis);
                writer.WriteAttributeString("xmlns", "xsi", null, "http://www.w3.org/2001/XMLSchema-instance");






                writer.WriteStartElement("IndividualInfo");

                writer.WriteEndElement();

                writer.WriteEndElement();
                writer.Flush();
                writer.Close();
                if (Prueva)
                {
                    new automlib.lasador_de_programas(achivoaguardar).Launch();
                }

                return true;
            }
            catch (Exception e)
            {
                c.trampa(1, e.Message);
                return false;
            }




        }


        /// <summary>
        /// Writes the same PR480.2 root and empty IndividualInfo as Guarda_Forma499xlm.
        /// </summary>
        public bool Guarda_Forma486Blm(string achivoaguardar, string clienteid, string[] heding, string Ano)
        {
            try
            {

                automlib.Efiledataextra intrf = new automlib.Efiledataextra();
                intrf = new automlib.Efiledataextra(Servidor, clienteid);

                string[] nulstring = new string[200];
                for (int ert = 0; ert < nulstring.Length; ert++)
                {
                    nulstring[ert] = "";
                    nulstring[ert].Trim();
                }

                string[] longform = c.BinRecordLectorI(clienteid + dt.FLargaN, Servidor);
                string[] Setup = c.BinRecordLectorI(dt.SetupyConfig, "");

                System.Xml.XmlWriterSettings settings = new System.Xml.XmlWriterSettings();
                settings.Indent = true;
                settings.OmitXmlDeclaration = false;
                settings.ConformanceLevel = System.Xml.ConformanceLevel.Document;
                settings.NewLineOnAttributes = true;
                settings.Encoding = System.Text.Encoding.UTF8;
                System.Xml.XmlWriter writer = System.Xml.XmlWriter.Create(achivoaguardar, settings);


                writer.WriteStartElement("n1", "PR480.2_2011", "http://Hac.ETie.Tax.schemas2011.LongForm");
                writer.WriteAttributeString("SoftwareId", TSoftwareIdm);
                writer.WriteAttributeString("SoftwareVersion", TSoftwareVersion);
                writer.WriteAttributeString("DocumentId", TFormVersion);
                writer.WriteAttributeString("FreeTaxForm", Verciongratis);
                writer.WriteAttributeString("xmlns", "xsi", null, "http://www.w3.org/2001/XMLSchema-instance");






                writer.WriteStartElement("IndividualInfo");

                writer.WriteEndElement();

                writer.WriteEndElement();
                writer.Flush();
                writer.Close();

                if (Prueva)
                {
                    new automlib.lasador_de_programas(achivoaguardar).Launch();
                }
                return true;
            }
            catch (Exception e)
            {
                c.trampa(1, e.Message);
                return false;
            }




        }






        /// <summary>
        /// Collects every validation message, warnings included, with a running count. validarXlm
        /// uses ErroresValidationEventHandler instead.
        /// </summary>
        public void ValidationHandler(object sender, ValidationEventArgs args)
        {
            ErrorsCount++;
            ErrorMessage = ErrorMessage + args.Message + " Cantidad erores" + ErrorsCount.ToString()+"\r\n";
        }

        /// <summary>
        /// Validates a file against one schema in the efile namespace. It returns false when any
        /// error was reported or an exception was caught. tipo only picks the report file name.
        /// </summary>
        public bool validarXlm(string strXMLDoc, string esquema,int tipo)
        {
            try
            {
                
                
                    bool correctoo = true;
                System.Xml.XmlReaderSettings settings = new System.Xml.XmlReaderSettings();
                    ErrorMessage = "";
                    // The error list is static, so it is shared by all instances. It is reset here
                    // at the start of each validation.
                    listaqerrores = "";
                settings.Schemas.Add("http://www.irs.gov/efile", esquema);
                // Warnings are reported to the handler, but only errors are collected.
                settings.ValidationFlags = System.Xml.Schema.XmlSchemaValidationFlags.ReportValidationWarnings;
                settings.ValidationType = System.Xml.ValidationType.Schema;
                settings.ValidationEventHandler += new System.Xml.Schema.ValidationEventHandler(ErroresValidationEventHandler);
                System.Xml.XmlReader reader = System.Xml.XmlReader.Create(strXMLDoc, settings);
                while (reader.Read()) ;
                reader.Close();
                if (listaqerrores != "")
                {
                    ErrorMessage = listaqerrores;
                    correctoo = false;
                }

                    // The report is written on every call. It is opened for the user only when
                    // errors were found.
                    string datos = "pruebaarchibofed" + tipo.ToString() + ".txt";
                    System.Xml.XmlWriterSettings settings2 = new System.Xml.XmlWriterSettings();
                    settings2.Indent = true;
                    settings2.OmitXmlDeclaration = false;
                    settings2.ConformanceLevel = System.Xml.ConformanceLevel.Document;
                    settings2.NewLineOnAttributes = true;
                    settings2.Encoding = System.Text.Encoding.UTF8;
                    System.Xml.XmlWriter writer = System.Xml.XmlWriter.Create(datos, settings2);
                    writer.WriteStartElement("IMPORTANTE");
                    writer.WriteElementString("error", listaqerrores);
                    writer.WriteEndElement();
                    writer.Flush();
                    writer.Close();
                    if (listaqerrores != "")
                    {
                        new automlib.lasador_de_programas(datos).Launch();
                    }
                    return correctoo ;

            }
            catch (Exception e)
            {
                Console.WriteLine("XML validation failed.\r\nError Message: " + e.Message);
                return false;
            }
        }






private static string listaqerrores = "";
        /// <summary>
        /// Adds only errors, not warnings, with the line number taken from the event's exception.
        /// </summary>
        private static void ErroresValidationEventHandler(object sender, System.Xml.Schema.ValidationEventArgs e)
        {
            if (e.Severity == System.Xml.Schema.XmlSeverityType.Error)
            {
                listaqerrores = listaqerrores + "ERROR: " + e.Message + " " + e.Exception.LineNumber + "\n";
            }
        }



    }
}
