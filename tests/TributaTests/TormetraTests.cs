/*
 * Checks the tormetra ClassXLM writers by saving records with Cautom into a Registros folder,
 * calling one writer, and reading its XML back with LINQ to XML. Guarda_1040 also reads a setup
 * record from the default data folder, so its calls are wrapped in Setup, which swaps that file in
 * and restores it afterwards. Heading supplies the shared header fields, and V returns the first
 * descendant of a name in the e-file namespace. The 94x writer and the validator's report write
 * into the current folder, so those tests delete their files in finally blocks.
 */
using System;
using System.IO;
using System.Linq;
using System.Xml.Linq;
using automlib;
using tormetra;
using Xunit;

namespace TributaTests
{
    /// <summary>
    /// tormetra's ClassXLM writers on records saved through Cautom, read back from the XML they
    /// write. No test sets Prueva, and derbugin is never set, so only Guarda_94xlm and a failed
    /// validarXlm try to open their files (they fail quietly where no opener is installed).
    /// </summary>
    public class TormetraTests
    {
        /// <summary>
        /// The namespace used by V and most lookups. The W-2 and long-form roots checked below have
        /// their own namespace and unqualified children.
        /// </summary>
        static readonly XNamespace Irs = "http://www.irs.gov/efile";
        /// <summary>
        /// The client prefix of every record key, for example c77Forma1040.
        /// </summary>
        const string Cliente = "c77";

        static string[] Vacio(int largo)
        {
            // Blank strings rather than nulls, so unset fields read as empty text.
            return Enumerable.Repeat("", largo).ToArray();
        }

        static string[] Heading()
        {
            // Dates are split into day, month and year fields. 1/1/2021 comes back as 2021-01-01,
            // and birth fields 5, 3, 1980 come back as 1980-03-05. The spouse's two-digit year 98
            // becomes 1998-10-09.
            string[] h = Vacio(150);
            h[12] = "1"; h[13] = "1"; h[14] = "2021";        // period begin, day month year
            h[21] = "31"; h[16] = "12"; h[15] = "2021";      // period end
            h[24] = "ANA"; h[23] = "M"; h[22] = "RUIZ";
            h[43] = "LUIS"; h[44] = "LUGO";
            h[28] = "581-11-2222"; h[46] = "581-33-4444";
            h[40] = "5"; h[41] = "3"; h[42] = "1980";        // birth, day month year
            h[47] = "9"; h[48] = "10"; h[49] = "98";         // spouse birth, two-digit year
            // The trailing period of "CALLE SOL 5." is dropped, and fields 6 and 83 join as ZIPCd
            // 007311234.
            h[4] = "CALLE SOL 5."; h[76] = "PONCE"; h[74] = "PR"; h[6] = "00731"; h[83] = "1234";
            return h;
        }

        static string V(XContainer d, string nombre)
        {
            // First() throws when the name is absent, so a missing element fails the test with an
            // exception rather than a null compare.
            return d.Descendants(Irs + nombre).First().Value;
        }

        /// <summary>Saves the setup record in the default data folder (it is read with Servidor ""), restoring what was there.</summary>
        sealed class Setup : IDisposable
        {
            /// <summary>
            /// DirecionDataI is the default data folder, where a record saved with Servidor "" ends
            /// up.
            /// </summary>
            readonly string archivo = Path.Combine(new Cautom().DirecionDataI, "SetupyConfig.dat");
            /// <summary>
            /// Null when no setup file existed before, which Dispose takes as the signal to delete
            /// rather than restore.
            /// </summary>
            readonly byte[] previo;

            public Setup(string[] datos)
            {
                if (File.Exists(archivo)) previo = File.ReadAllBytes(archivo);
                new Cautom().GuardadatabinI(datos, "SetupyConfig", "");
            }

            public void Dispose()
            {
                // Puts back the exact bytes that were there before, or removes the file the test
                // created.
                if (previo != null) File.WriteAllBytes(archivo, previo); else File.Delete(archivo);
            }
        }

        [Fact]
        public void Guarda1040WritesReturnW2sAndDependents()
        {
            using (var r = new Registros())
            {
                string[] setup = Vacio(40);
                setup[16] = "1"; setup[18] = "P01234567"; setup[8] = "66-7654321"; setup[3] = "OFICINA  RIVERA";
                string[] f1040 = Vacio(70);
                // "2,345" comes back as TotalTaxAmt 2345 and "1,500" as RefundAmt 1500. The
                // routing and account numbers keep their leading zeros.
                f1040[19] = "2,345"; f1040[26] = "1,500"; f1040[30] = "021000021"; f1040[31] = "000123456789";
                string[] cb = Vacio(40);
                // Field 30 "54321" comes back as SpouseSignaturePIN. Field 33 and field 31 "01234"
                // come back as the third-party designee's name and PIN, with the leading zero
                // kept.
                cb[2] = "1"; cb[32] = "12345"; cb[30] = "54321";
                cb[33] = "MARIA DEL RIO"; cb[31] = "01234";
                r.Guarda(Cliente + "Forma1040", f1040);
                r.Guarda(Cliente + "Forma1040cb", cb);
                // Schedules 2, 3 and 4 are saved blank.
                foreach (string anejo in new[] { "Forma10402", "Forma10403", "Forma10404" }) r.Guarda(Cliente + anejo, Vacio(70));
                // Two dependents of nine fields each. The SSN at +6 comes back without dashes, and
                // the relationship at +7 is upper-cased, so "hijo" becomes HIJO.
                r.Guarda(Cliente + "Forma1040DP", "separador", "", "PEDRO", "", "RUIZ", "", "581-55-6666", "hijo", "",
                    "separador", "", "ROSA", "", "RUIZ", "", "581-77-8888", "Daughter", "");
                // Two W-2 entries of 160 fields each, at 0 and 160, filled through the same
                // offsets. +7 "1,200" comes back as WithholdingAmt 1200.
                string[] w2 = Vacio(320);
                foreach (int i in new[] { 0, 160 })
                {
                    w2[i] = "separador"; w2[i + 1] = "581-11-2222"; w2[i + 18] = "ANA"; w2[i + 39] = "RUIZ";
                    w2[i + 24] = "ACME INC"; w2[i + 32] = "66-1234567"; w2[i + 42] = "ACME"; w2[i + 7] = "1,200";
                }
                // Wages at +2 differ per entry: "25,000" becomes 25000 and "10000" stays 10000.
                w2[2] = "25,000"; w2[151] = "1"; w2[160 + 2] = "10000"; w2[160 + 152] = "1";
                // Only the W-2 record is saved encrypted, and the flag is cleared so later saves
                // are written plain.
                r.c.encripta = true;
                r.Guarda(Cliente + "W2data", w2);
                r.c.encripta = false;
                // The prior-year AGI "12,500" becomes PrimaryPriorYearAGIAmt 12500, and the PIN
                // becomes PrimaryPriorYearPIN.
                new Efiledataextra(r.Servidor, Cliente) { IRSIbajustadoPreviosyIRS = "12,500", IRSpinselfselectIRS = "11111" }.guarda();

                var x = new ClassXLM
                {
                    Servidor = r.Servidor, TipopreparadorEsp1ind2 = "1",
                    IRSNumerodeControlNombre = "RUIZ", IRSNumerodeControlNombreConyu = "LUGO"
                };
                string salida = Path.Combine(r.Servidor, "1040.xml");
                bool bien;
                // Setup is disposed right after the call, so the default folder is restored even
                // if Guarda_1040 throws.
                using (new Setup(setup))
                    bien = x.Guarda_1040(salida, Heading(), Cliente, 0, "SUB1", "123456", "2021");

                // Cast<string> turns the entries of listadeerrores into strings that are joined
                // into the failure message.
                Assert.True(bien, string.Join("\n", x.listadeerrores.Cast<string>()));
                XDocument d = XDocument.Load(salida);
                Assert.Equal("2021-01-01", V(d, "TaxPeriodBeginDt"));
                Assert.Equal("2021-12-31", V(d, "TaxPeriodEndDt"));
                Assert.Equal("1980-03-05", V(d, "PrimaryBirthDt"));
                Assert.Equal("1998-10-09", V(d, "SpouseBirthDt"));
                Assert.Equal("12500", V(d, "PrimaryPriorYearAGIAmt"));
                Assert.Equal("11111", V(d, "PrimaryPriorYearPIN"));
                Assert.Equal("54321", V(d, "SpouseSignaturePIN"));
                Assert.Equal("581112222", V(d, "PrimarySSN"));
                // Each person's first and middle name is followed by < and the last name, and the
                // spouse comes after " & ".
                Assert.Equal("ANA M<RUIZ & LUIS<LUGO", V(d, "NameLine1Txt"));
                Assert.Equal("CALLE SOL 5", V(d, "AddressLine1Txt"));
                Assert.Equal("007311234", V(d, "ZIPCd"));
                Assert.Equal("P01234567", V(d, "PTIN"));
                Assert.Equal("667654321", V(d, "PreparerFirmEIN"));
                Assert.Equal("YZ2021cdfgjkP012", V(d, "VendorControlNum"));
                Assert.Equal("2", V(d, "IndividualReturnFilingStatusCd"));
                Assert.Equal("2345", V(d, "TotalTaxAmt"));
                Assert.Equal("0", V(d, "TotalAMRRTTaxAmt"));
                Assert.Equal("1500", V(d, "RefundAmt"));
                Assert.Equal("2", V(d, "RefundDisbursementCd"));
                // Scoped to IRS1040SSPR so the match is the depositor account of that form.
                Assert.Equal("000123456789", d.Descendants(Irs + "IRS1040SSPR").Descendants(Irs + "DepositorAccountNum").First().Value);
                Assert.Equal("MARIA DEL RIO", V(d, "ThirdPartyDesigneeNm"));
                Assert.Equal("01234", V(d, "ThirdPartyDesigneePIN"));

                var hijos = d.Descendants(Irs + "QualifyingChildInfoSSPRGrp").ToList();
                Assert.Equal(new[] { "PEDRO", "ROSA" }, hijos.Select(h => V(h, "QualifyingChildFirstNm")));
                Assert.Equal(new[] { "HIJO", "DAUGHTER" }, hijos.Select(h => V(h, "ChildRelationshipSSPRCd")));
                Assert.Equal("581556666", V(hijos[0], "QualifyingChildIdentifyingNum"));

                var w2s = d.Descendants(Irs + "IRS499W2PR").ToList();
                // The document count is 3 here. The 1040-SS lists every W-2's documentId,
                // space-separated and in W-2 order, in referenceDocumentId.
                Assert.Equal("3", d.Descendants(Irs + "ReturnData").First().Attribute("documentCnt").Value);
                Assert.Equal(string.Join(" ", w2s.Select(w => w.Attribute("documentId").Value)),
                    d.Descendants(Irs + "IRS1040SSPR").First().Attribute("referenceDocumentId").Value);
                Assert.Equal(new[] { "25000", "10000" }, w2s.Select(w => V(w, "WagesAmt")));
                // Name controls are the first three letters of IRSNumerodeControlNombre and
                // IRSNumerodeControlNombreConyu. Both W-2 entries carry RUIZ in their name fields,
                // yet the second comes out as LUG.
                Assert.Equal(new[] { "RUI", "LUG" }, w2s.Select(w => V(w, "EmployeeNameControlTxt")));
                Assert.Equal("ACM", V(w2s[0], "EmployerNameControlTxt"));
                Assert.Equal("1200", V(w2s[0], "WithholdingAmt"));
                Assert.Equal("661234567", V(w2s[0], "EIN"));

                // A relationship outside the accepted list fails the return; the dependent is still written.
                r.Guarda(Cliente + "Forma1040DP", "separador", "", "JOSE", "", "RUIZ", "", "581-99-0000", "PRIMO", "");
                using (new Setup(setup))
                    Assert.False(x.Guarda_1040(salida, Heading(), Cliente, 0, "SUB1", "123456", "2021"));
                Assert.Contains(x.listadeerrores.Cast<string>(), l => l.StartsWith("DEPENDIENTES SELECCIONADOS VALIDOS"));
                var hijo = XDocument.Load(salida).Descendants(Irs + "QualifyingChildInfoSSPRGrp").Single();
                // The rejected PRIMO relationship leaves no ChildRelationshipSSPRCd element at
                // all.
                Assert.Empty(hijo.Elements(Irs + "ChildRelationshipSSPRCd"));

                // Without the client's 1040 record the return is not written and fails.
                Assert.False(x.Guarda_1040(salida, Heading(), "otro", 0, "SUB1", "123456", "2021"));
                // The first error entry is the bare word ERROR.
                Assert.Equal("ERROR", x.listadeerrores[0]);
            }
        }

        [Fact]
        public void Guarda1040JointReturnWithOnlySpouseSchedulesCheckPaymentAnd8867()
        {
            using (var r = new Registros())
            {
                string[] setup = Vacio(40);
                setup[1] = "JOSE"; setup[6] = "PEREZ"; setup[18] = "P01234567";
                string[] cb = Vacio(40);
                cb[2] = "1"; cb[5] = "1";
                string[] negocio = Vacio(70), pago = Vacio(60), f8867 = Vacio(110);
                // negocio is saved only as the "3C" business schedule. Its proprietor comes out as
                // the spouse from Heading fields 43, 44 and 46, LUIS LUGO 581334444. pago[51]
                // together with Planillaconpago yields CheckCd "Check".
                negocio[60] = "5,000"; negocio[15] = "8,000"; pago[51] = "1";
                // Five 8867 answers are set, and the return holds a single IRS8867.
                foreach (int i in new[] { 1, 3, 5, 7, 9 }) f8867[i] = "1";
                r.Guarda(Cliente + "Forma1040", Vacio(70));
                r.Guarda(Cliente + "Forma1040cb", cb);
                r.Guarda(Cliente + "Forma10403C", negocio);
                r.Guarda(Cliente + "Forma10404C", Vacio(70));
                r.Guarda(Cliente + "Forma1040v", pago);
                r.Guarda(Cliente + "Forma8867", f8867);
                string[] w2 = Vacio(160);
                w2[0] = "separador"; w2[1] = "581-11-2222"; w2[42] = "ACME";
                r.c.encripta = true;
                r.Guarda(Cliente + "W2data", w2);
                r.c.encripta = false;

                var x = new ClassXLM
                {
                    Servidor = r.Servidor, TipopreparadorEsp1ind2 = "2", Planillaconpago = true,
                    IRSNumerodeControlNombre = "RUIZ", IRSNumerodeControlNombreConyu = "LUGO"
                };
                string salida = Path.Combine(r.Servidor, "1040.xml");
                bool bien;
                using (new Setup(setup))
                    bien = x.Guarda_1040(salida, Heading(), Cliente, 0, "SUB1", "123456", "2021");

                // The primary has no farm, business or SE record; the blank phone leaves the check code in.
                Assert.True(bien, string.Join("\n", x.listadeerrores.Cast<string>()));
                XDocument d = XDocument.Load(salida);
                Assert.Equal("Check", V(d, "CheckCd"));
                XElement negocioXml = d.Descendants(Irs + "ProfitLossFromBusiness").Single();
                Assert.Equal(new[] { "LUIS LUGO", "581334444" }, new[] { V(negocioXml, "ProprietorNm"), V(negocioXml, "SSN") });
                // Self-employment groups are written for both SSNs, primary first.
                Assert.Equal(new[] { "581112222", "581334444" }, d.Descendants(Irs + "SelfEmploymentTaxGrp").Select(g => V(g, "SSN")));
                Assert.Equal("RUI", V(d, "EmployeeNameControlTxt"));
                Assert.Single(d.Descendants(Irs + "IRS8867"));
                Assert.Equal("3", d.Descendants(Irs + "ReturnData").First().Attribute("documentCnt").Value);
            }
        }

        [Fact]
        public void SumitionmanifestTakesPeriodAndTinFromHeading()
        {
            using (var r = new Registros())
            {
                // The folder is created by hand because nothing has been saved into it.
                Directory.CreateDirectory(r.Servidor);
                string salida = Path.Combine(r.Servidor, "manifest.xml");
                // A bare ClassXLM with no Servidor is enough for the manifest.
                var x = new ClassXLM();
                Assert.True(x.Guarda_Sumitionmanifest(salida, Heading(), Cliente, "123456", "SUB9", "2021"));
                XDocument d = XDocument.Load(salida);
                Assert.Equal("IRSSubmissionManifest", d.Root.Name.LocalName);
                Assert.Equal("SUB9", V(d, "SubmissionId"));
                Assert.Equal("123456", V(d, "EFIN"));
                Assert.Equal("2021", V(d, "TaxYr"));
                Assert.Equal("2021-01-01", V(d, "TaxPeriodBeginDt"));
                Assert.Equal("2021-12-31", V(d, "TaxPeriodEndDt"));
                // TIN is Heading field 28 with its dashes removed.
                Assert.Equal("581112222", V(d, "TIN"));
                // archiboCreado is left holding the path just written.
                Assert.Equal(salida, x.archiboCreado);
            }
        }

        [Fact]
        public void ValidarXlmChecksAgainstTheSchemaAndReports()
        {
            using (var r = new Registros())
            {
                Directory.CreateDirectory(r.Servidor);
                string esquema = Path.Combine(r.Servidor, "manifest.xsd");
                // A minimal manifest schema with date types for the period and a nine-digit
                // pattern for TIN. The bad file below breaks exactly those two elements.
                File.WriteAllText(esquema,
                    "<xs:schema xmlns:xs='http://www.w3.org/2001/XMLSchema' targetNamespace='http://www.irs.gov/efile' elementFormDefault='qualified'>" +
                    "<xs:element name='IRSSubmissionManifest'><xs:complexType><xs:sequence>" +
                    "<xs:element name='SubmissionId'/><xs:element name='EFIN'/><xs:element name='TaxYr'/><xs:element name='GovernmentCd'/><xs:element name='FederalSubmissionTypeCd'/>" +
                    "<xs:element name='TaxPeriodBeginDt' type='xs:date'/><xs:element name='TaxPeriodEndDt' type='xs:date'/>" +
                    "<xs:element name='TIN'><xs:simpleType><xs:restriction base='xs:string'><xs:pattern value='[0-9]{9}'/></xs:restriction></xs:simpleType></xs:element>" +
                    "</xs:sequence></xs:complexType></xs:element></xs:schema>");
                string bueno = Path.Combine(r.Servidor, "bueno.xml"), malo = Path.Combine(r.Servidor, "malo.xml");
                string[] h = Heading();
                var x = new ClassXLM();
                x.Guarda_Sumitionmanifest(bueno, h, Cliente, "123456", "SUB9", "2021");
                // Month 13 makes TaxPeriodEndDt an invalid date. "581-11-222" gives the
                // eight-digit TIN 58111222, which fails [0-9]{9}.
                h[16] = "13"; h[28] = "581-11-222";
                x.Guarda_Sumitionmanifest(malo, h, Cliente, "123456", "SUB9", "2021");

                // With mode 7 the report goes to this file in the current folder, and the finally
                // block deletes it.
                string reporte = Path.GetFullPath("pruebaarchibofed7.txt");
                try
                {
                    Assert.True(x.validarXlm(bueno, esquema, 7));
                    Assert.Equal("", x.ErrorMessage);
                    // The report's error element is empty on success and holds the same text as
                    // ErrorMessage on failure.
                    Assert.Equal("", XDocument.Load(reporte).Root.Element("error").Value);

                    Assert.False(x.validarXlm(malo, esquema, 7));
                    Assert.Contains("TaxPeriodEndDt", x.ErrorMessage);
                    Assert.Contains("TIN", x.ErrorMessage);
                    Assert.Equal(x.ErrorMessage, XDocument.Load(reporte).Root.Element("error").Value);
                    // The same report file again in the same run.
                    Assert.True(x.validarXlm(bueno, esquema, 7));

                    // A schema path that does not exist makes validarXlm return false rather than
                    // throw.
                    Assert.False(x.validarXlm(bueno, Path.Combine(r.Servidor, "no-existe.xsd"), 7));
                }
                finally
                {
                    // File.Delete does not throw when the file is absent.
                    File.Delete(reporte);
                }
            }
        }

        [Fact]
        public void FormaW2xlmWritesOneW2PerSeparator()
        {
            using (var r = new Registros())
            {
                Directory.CreateDirectory(r.Servidor);
                // Two W-2 entries of 70 fields each, starting at 0 and 70.
                string[] w2 = Vacio(140);
                foreach (int i in new[] { 0, 70 })
                {
                    w2[i] = "separador"; w2[i + 1] = "581-11-2222"; w2[i + 18] = "ANA"; w2[i + 39] = "RUIZ";
                    // Address parts are joined with spaces and their periods removed, so CALLE 1.,
                    // APT.2, PONCE and 00731 come out as "CALLE 1 APT 2 PONCE 00731".
                    w2[i + 16] = "CALLE 1."; w2[i + 17] = "APT.2"; w2[i + 19] = "PONCE"; w2[i + 22] = "00731";
                    w2[i + 32] = "66-1234567";
                }
                // +31 "30-06-21" reads as day, month and two-digit year, giving
                // CeaseOfOperationsDate 2021-06-30.
                w2[2] = "25,000"; w2[7] = "1,200"; w2[34] = "1"; w2[31] = "30-06-21";
                // PensionDate 1999-02-01 is traced from year 99 at +30, month 2 at +57 and day 1
                // at +58.
                w2[58] = "1"; w2[57] = "2"; w2[30] = "99"; w2[36] = "1";
                // +62 is set only on the second entry, whose PensionIncome comes out Y where the
                // first's is N.
                w2[72] = "10000"; w2[70 + 62] = "1";
                // TSoftwareIdm and Verciongratis become the root's SoftwareId and FreeTaxForm
                // attributes.
                var x = new ClassXLM { Servidor = r.Servidor, TSoftwareIdm = "SW1", Verciongratis = "No" };
                string salida = Path.Combine(r.Servidor, "w2.xml");
                Assert.True(x.Guarda_FormaW2xlm(salida, Cliente, Heading(), "2021", w2));

                XNamespace n1 = "http://Hac.ETie.Tax.schemas2011.LongForm";
                XDocument d = XDocument.Load(salida);
                Assert.Equal(n1 + "PRW2_2011", d.Root.Name);
                Assert.Equal("SW1", d.Root.Attribute("SoftwareId").Value);
                Assert.Equal("No", d.Root.Attribute("FreeTaxForm").Value);
                // Children of the long-form root are unqualified, so they are looked up by bare
                // name.
                var w2s = d.Root.Element("W2").Elements("W2").ToList();
                Assert.Equal(2, w2s.Count);
                Assert.Equal("ANA", w2s[0].Element("FirstName").Value);
                Assert.Equal("CALLE 1 APT 2 PONCE 00731", w2s[0].Element("EmployeesMailingAddress").Value);
                Assert.Equal("581112222", w2s[0].Element("SocialSecurityNo").Value);
                Assert.Equal("661234567", w2s[0].Element("EmployersIdentNo").Value);
                Assert.Equal("25000", w2s[0].Element("Wages").Value);
                Assert.Equal("1200", w2s[0].Element("TaxWithheld").Value);
                // Tips with no value is written as 0.
                Assert.Equal("0", w2s[0].Element("Tips").Value);
                Assert.Equal("M", w2s[0].Element("CivilStatus").Value);
                Assert.Equal("2021-06-30", w2s[0].Element("CeaseOfOperationsDate").Value);
                Assert.Equal("1999-02-01", w2s[0].Element("PensionDate").Value);
                Assert.Equal(new[] { "N", "Y" }, new[] { "PensionIncome", "FederalIncome" }.Select(e => w2s[0].Element(e).Value));
                Assert.Equal("10000", w2s[1].Element("Wages").Value);
                Assert.Equal("S", w2s[1].Element("CivilStatus").Value);
                // Without a cease date the element is left out rather than written empty.
                Assert.Null(w2s[1].Element("CeaseOfOperationsDate"));
                Assert.Equal(new[] { "Y", "Y" }, new[] { "PensionIncome", "FederalIncome" }.Select(e => w2s[1].Element(e).Value));
            }
        }

        [Fact]
        public void Formas499y486WriteTheLongFormRoot()
        {
            using (var r = new Registros())
            {
                Directory.CreateDirectory(r.Servidor);
                var x = new ClassXLM { Servidor = r.Servidor, TSoftwareIdm = "SW1", TSoftwareVersion = "2.1", TFormVersion = "DOC5" };
                // All three writers share one ClassXLM and the same header, and each must give the
                // same root and attributes.
                var escritores = new Func<string, bool>[]
                {
                    a => x.Guarda_Forma499xlm(a, Cliente, Heading(), "2021"),
                    a => x.Guarda_Forma486Alm(a, Cliente, Heading(), "2021"),
                    a => x.Guarda_Forma486Blm(a, Cliente, Heading(), "2021"),
                };
                foreach (var escribe in escritores)
                {
                    // A fresh file name for each writer, so no output overwrites another.
                    string salida = Path.Combine(r.Servidor, Guid.NewGuid().ToString("N") + ".xml");
                    Assert.True(escribe(salida));
                    XElement raiz = XDocument.Load(salida).Root;
                    Assert.Equal(XName.Get("PR480.2_2011", "http://Hac.ETie.Tax.schemas2011.LongForm"), raiz.Name);
                    // Verciongratis is not set on this writer, and FreeTaxForm reads Yes.
                    Assert.Equal(new[] { "SW1", "2.1", "DOC5", "Yes" },
                        new[] { "SoftwareId", "SoftwareVersion", "DocumentId", "FreeTaxForm" }.Select(a => raiz.Attribute(a).Value));
                    Assert.True(raiz.Element("IndividualInfo").IsEmpty);
                }
            }
        }

        [Fact]
        public void Guarda94xlmWritesEnvelopeReturnDataAndMime()
        {
            // The "1" and "3" prefixes go in front of the whole name, so the name is a bare file
            // name in the current folder.
            string nombre = "t94-" + Guid.NewGuid().ToString("N") + ".xml";
            // The writer leaves three files in the current folder: the envelope under the bare
            // name, the return data under "1" plus the name, and the MIME text under "3" plus the
            // name and ".TXT".
            string[] archivos = { nombre, "1" + nombre, "3" + nombre + ".TXT" };
            try
            {
                string[] data = Vacio(50), empresa = Vacio(40), data2 = Vacio(98);
                // DateFinalWagesPaid is built from year +34, month +33 and day +32, which gives
                // 2021-03-31.
                data[1] = "12"; data[5] = "50000"; data[24] = "75"; data[12] = "33"; data[42] = "1"; data[28] = "400";
                data[34] = "2021"; data[33] = "03"; data[32] = "31";
                empresa[12] = "661234567"; empresa[37] = "ACME INC"; empresa[35] = "PONCE";
                // Schedule B days sit at (month - 1) * 31 + day. Month 2 day 1 is 32, month 3 day
                // 31 is 2 * 31 + 31 = 93, and 94 holds the quarter total.
                data2[1] = "100"; data2[32] = "200"; data2[93] = "300"; data2[94] = "600";
                var x = new ClassXLM { TransmissionId = "TX42" };
                // Form code 2 writes a 941-PR with Schedule B. Code 1 further down writes a 940-PR
                // and is given no data2.
                x.Guarda_94xlm(nombre, data, empresa, 2, data2);

                // The envelope's TransmissionId is looked up by bare name, outside the e-file
                // namespace.
                Assert.Equal("TX42", XDocument.Load(archivos[0]).Descendants("TransmissionId").Single().Value);
                XDocument rd = XDocument.Load(archivos[1]);
                Assert.Equal("661234567", V(rd.Descendants(Irs + "Business").Single(), "EIN"));
                Assert.Equal("PONCE", V(rd.Descendants(Irs + "Business").Single(), "City"));
                XElement f941 = rd.Descendants(Irs + "IRS941PR").Single();
                Assert.Equal("12", V(f941, "NumberOfEmployees"));
                Assert.Equal("50000", V(f941, "TaxableSocialSecurityWages"));
                Assert.Equal("2021-03-31", V(f941, "DateFinalWagesPaid"));
                Assert.Equal("400", V(f941, "Month1Liability"));
                XElement b = rd.Descendants(Irs + "IRS941PRScheduleB").Single();
                // Schedule B amounts carry their day as a two-digit liabilityDay attribute.
                Assert.Equal("200", b.Element(Irs + "Month2Liabilities").Elements(Irs + "LiabilityAmount").First(e => (string)e.Attribute("liabilityDay") == "01").Value);
                Assert.Equal("300", b.Element(Irs + "Month3Liabilities").Elements(Irs + "LiabilityAmount").First(e => (string)e.Attribute("liabilityDay") == "31").Value);
                Assert.Equal("600", V(b, "TotalQuarterLiability"));
                string mime = File.ReadAllText(archivos[2]);
                Assert.Contains("TX42", mime);
                Assert.Contains("<NumberOfEmployees>12</NumberOfEmployees>", mime);
                // The MIME text ends with the closing boundary.
                Assert.EndsWith("--MIME94xBoundary--", mime.TrimEnd());

                XNamespace xsi = "http://www.w3.org/2001/XMLSchema-instance";
                Assert.Equal("http://www.irs.gov/efile ReturnData941PR.xsd", (string)rd.Root.Attribute(xsi + "schemaLocation"));

                // The same file names are written over, so archivos[1] now holds the 940-PR return
                // data.
                x.Guarda_94xlm(nombre, data, empresa, 1, null);
                rd = XDocument.Load(archivos[1]);
                Assert.Equal("http://www.irs.gov/efile ReturnData940PR.xsd", (string)rd.Root.Attribute(xsi + "schemaLocation"));
                XElement f940 = rd.Descendants(Irs + "IRS940PR").Single();
                // The 940-PR reads the same array differently: data[1] "12" comes back as
                // SingleStateCode and data[12] "33" as BalanceDue.
                Assert.Equal("12", V(f940, "SingleStateCode"));
                Assert.Equal("33", V(f940, "BalanceDue"));
            }
            finally
            {
                // File.Delete does not throw for a missing file, so the cleanup also works if the
                // writer stopped before creating all three.
                foreach (string a in archivos) File.Delete(a);
            }
        }
    }
}
