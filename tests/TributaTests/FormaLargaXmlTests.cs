/*
 * Runs the long-form return writer end to end and checks what it produces. Each test saves client
 * records into a Registros folder, has ClassXLMLARGA write the XML for client "c1" from a fixed
 * header array, usually validates the file, then loads it with LINQ to XML and checks specific
 * elements. Every test saves the long-form record through GuardaPlanilla, directly or through
 * Anejos, before the schedule records it adds under their own keys. Escritor points the writer at
 * the same folder as the records. Its listaqerrores string carries the error text that the asserts
 * print or inspect.
 */
using System;
using System.IO;
using System.Linq;
using System.Xml.Linq;
using Garmebex;
using Xunit;

namespace TributaTests
{
    /// <summary>
    /// The long-form return's XML: ClassXLMLARGA.Guarda_FormaLargaxlm writes it from the client's
    /// records and Valida_FormaLargaxlm checks it against RTN.IITPRM.xsd.
    /// </summary>
    public class FormaLargaXmlTests
    {
        /// <summary>
        /// Every element the tests look up is qualified with this namespace. A lookup by bare local
        /// name would find nothing, and the string conversion would give null.
        /// </summary>
        static readonly XNamespace ns = "http://suri.hacienda.pr.gov.IITPRM2021.schema";

        /// <summary>
        /// xUnit builds a fresh instance for every test, so the working folder is reset before each
        /// one, even if something else changed it in the same run.
        /// </summary>
        public FormaLargaXmlTests()
        {
            // Classxlvalidator loads the schema from the working folder, where the build copies it.
            Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory;
        }

        /// <summary>
        /// A header of 153 blank fields with only the checked ones filled. The first test shows how
        /// they come out: field 28 "123-45-6789" becomes SSN 123456789 with the dashes dropped, and
        /// fields 6 and 83 join as ZipCode "00901-1234".
        /// </summary>
        static string[] Encabezado()
        {
            // Blank strings rather than nulls, so the writer sees empty text in every field that
            // is not set.
            string[] h = Enumerable.Repeat("", 153).ToArray();
            h[24] = "JUAN"; h[22] = "DEL PUEBLO"; h[28] = "123-45-6789";
            h[4] = "CALLE 1"; h[76] = "SAN JUAN"; h[74] = "PR"; h[6] = "00901"; h[83] = "1234"; h[14] = "2021";
            return h;
        }

        /// <summary>
        /// Saves the long form (encrypted, as the return screen does) with status "3", or with the
        /// given boxes ticked instead (97 joint, 111 CO).
        /// </summary>
        static void GuardaPlanilla(Registros r, params int[] casillas)
        {
            // Slots not set below stay null. Slot 98 holds "1" only when no box is given, and the
            // first test reads that back as FilingStatus "3". "52,000" in slot 6 comes back as
            // Line6 52000, without the grouping comma.
            string[] larga = new string[500];
            larga[6] = "52,000"; larga[84] = "JUAN DEL PUEBLO"; larga[98] = casillas.Length == 0 ? "1" : "";
            // Boxes are ticked by index, for example 97 and 111 in the schedule R test. They take
            // the place of slot 98 rather than adding to it.
            foreach (int n in casillas) larga[n] = "1";
            // Encryption is on only for this one save and is switched off again straight after.
            // The schedule records saved later through the same Cautom are therefore written
            // plain.
            r.c.encripta = true;
            r.Guarda("c1FLargaN", larga);
            r.c.encripta = false;
        }

        static ClassXLMLARGA Escritor(Registros r)
        {
            // The writer is given the test's own folder, the same one the records were saved into.
            return new ClassXLMLARGA { Servidor = r.Servidor };
        }

        [Fact]
        public void WritesTheReturnFromTheRecordsAndItValidates()
        {
            using (var r = new Registros())
            {
                GuardaPlanilla(r);
                // A schedule H entry of 171 fields. Field 77 marks it for the return, and 150 is
                // the payer name. Fields 101, 102 and 103 come back as H_DateStartedPension
                // 1998-06-15: year 98 becomes 1998, month 06, day 15. Field 105 "12,500" becomes
                // H_Item1 12500.
                string[] h = new string[171];
                h[0] = "separador"; h[77] = "1"; h[65] = "1"; h[153] = "1"; h[150] = "ACME RETIRO"; h[12] = "66-0123456";
                h[103] = "15"; h[102] = "06"; h[101] = "98"; h[105] = "12,500";
                r.Guarda("c1AnejoHdatos", h);
                // Schedule J is passed field by field, separator first. It comes back as
                // Statement26 with description SUMINISTROS and Stm26_Reg_Total 1500 from the
                // "1,500" field.
                r.Guarda("c11AnejoJ", "separador", "SUMINISTROS", "1,500", "200", "1", "1");
                // The output sits inside the test's folder, so Dispose removes it along with the
                // records.
                string xml = Path.Combine(r.Servidor, "xlm123456789.xml");
                ClassXLMLARGA x = Escritor(r);

                // "c1" is the client prefix that every record key above begins with. The writer
                // reports success through its bool result.
                Assert.True(x.Guarda_FormaLargaxlm(xml, "c1", Encabezado()));
                // listaqerrores is passed as the failure message so that the validator's text
                // shows when the assert fails. On success the next line requires that text to be
                // empty.
                Assert.True(x.Valida_FormaLargaxlm(xml), x.listaqerrores);
                Assert.Equal("", x.listaqerrores);

                XElement d = XDocument.Load(xml).Root;
                Assert.Equal(ns + "Return", d.Name);
                XElement cab = d.Element(ns + "ReturnHeader");
                Assert.Equal("3", (string)cab.Element(ns + "FilingStatus"));
                Assert.Equal("123456789", (string)cab.Element(ns + "Taxpayer").Element(ns + "SSN"));
                Assert.Equal("00901-1234", (string)cab.Element(ns + "Address").Element(ns + "ZipCode"));
                XElement forma = d.Element(ns + "LongForm");
                Assert.Equal("52000", (string)forma.Element(ns + "Line6"));
                Assert.Equal("JUAN DEL PUEBLO", (string)forma.Element(ns + "Line84"));
                // Schedules are nested one level down, under a Schedules element of the root.
                XElement anejoH = d.Element(ns + "Schedules").Element(ns + "ScheduleH");
                Assert.Equal("ACME RETIRO", (string)anejoH.Element(ns + "H_PensionerPayerName"));
                Assert.Equal("Annuity", (string)anejoH.Element(ns + "H_TypeOfIncome"));
                Assert.Equal("1998-06-15", (string)anejoH.Element(ns + "H_DateStartedPension"));
                Assert.Equal("12500", (string)anejoH.Element(ns + "Part1").Element(ns + "H_Item1"));
                XElement st26 = d.Element(ns + "Schedules").Element(ns + "Statement26");
                Assert.Equal("SUMINISTROS", (string)st26.Element(ns + "Detail").Element(ns + "Stm26_Description"));
                Assert.Equal("1500", (string)st26.Element(ns + "Stm26_Reg_Total"));

                // Written and checked again in the same process, as a second send does.
                Assert.True(x.Guarda_FormaLargaxlm(xml, "c1", Encabezado()), x.listaqerrores);
                // A second write and check on the same ClassXLMLARGA instance overwrites the file
                // in place, and both calls must succeed.
                Assert.True(x.Valida_FormaLargaxlm(xml), x.listaqerrores);
            }
        }

        [Fact]
        public void MissingHeaderElementIsRejectedWithItsLine()
        {
            using (var r = new Registros())
            {
                GuardaPlanilla(r);
                string xml = Path.Combine(r.Servidor, "xlm123456789.xml");
                ClassXLMLARGA x = Escritor(r);
                Assert.True(x.Guarda_FormaLargaxlm(xml, "c1", Encabezado()));
                // Drops every line that holds the TaxYear start tag. The line number predicted
                // below depends on the writer putting each element on its own line.
                var lineas = File.ReadAllLines(xml).Where(l => !l.Contains("<TaxYear>")).ToList();
                File.WriteAllLines(xml, lineas);
                int linea = lineas.FindIndex(l => l.Contains("<FilingStatus>")) + 1;

                Assert.False(x.Valida_FormaLargaxlm(xml));
                Assert.Contains("ERROR: ", x.listaqerrores);
                Assert.Contains(" " + linea + "\n", x.listaqerrores);
            }
        }

        [Fact]
        public void ShortPropertyTypeClosesItsStatement17Detail()
        {
            using (var r = new Registros())
            {
                GuardaPlanilla(r);
                // The first asset is built in slots 0 to 13. Type "AB" at +1 is the short type,
                // and "01-01-20" at +3 is its acquisition date.
                string[] e = new string[28];
                e[0] = "separador"; e[1] = "AB"; e[3] = "01-01-20"; e[4] = "1000"; e[6] = "100"; e[7] = "5"; e[8] = "200";
                e[11] = "1"; e[12] = "1"; e[13] = "k";
                // Copying within the same array puts a duplicate of slots 0 to 13, separator
                // included, into 14 to 27. Slot 15 then gives the second asset its own type,
                // EQUIPO, in place of AB.
                Array.Copy(e, 0, e, 14, 14);
                e[15] = "EQUIPO";
                r.Guarda("c11AnejoE", e);
                string xml = Path.Combine(r.Servidor, "xlm123456789.xml");
                ClassXLMLARGA x = Escritor(r);

                Assert.True(x.Guarda_FormaLargaxlm(xml, "c1", Encabezado()));
                Assert.True(x.Valida_FormaLargaxlm(xml), x.listaqerrores);
                XElement st17 = XDocument.Load(xml).Root.Element(ns + "Schedules").Element(ns + "Statement17");
                // The short type AB closes the first Detail after two children. The second Detail
                // and the Column4 and Column6 totals still follow, in that order.
                Assert.Equal(new[] { "Detail", "Detail", "Column4", "Column6" }, st17.Elements().Select(el => el.Name.LocalName));
                Assert.Equal(new[] { "Stm17_Item1", "Stm17_TypeOfProperty" }, st17.Element(ns + "Detail").Elements().Select(el => el.Name.LocalName));
                // The asset after the short one is written too.
                XElement equipo = st17.Elements(ns + "Detail").Last();
                Assert.Equal("EQUIPO", (string)equipo.Element(ns + "Stm17_TypeOfProperty"));
                // "01-01-20" reads as day, month and two-digit year, which gives 2020-01-01.
                Assert.Equal("2020-01-01", (string)equipo.Element(ns + "Stm17_DateAcquired"));
                Assert.Equal("200", (string)st17.Element(ns + "Column6").Element(ns + "Stm17_Col6_Total1"));
            }
        }

        [Fact]
        public void EachStatement4TakesOnlyTheEntriesOfItsKey()
        {
            using (var r = new Registros())
            {
                GuardaPlanilla(r);
                // Schedule 1, record 1: "100" for the taxpayer (key 113x1), "200" for the spouse (213x1).
                r.Guarda("c1AnejDETA4", "separador", "INTERESES", "100", "113x1", "separador", "DIVIDENDOS", "200", "213x1");
                string xml = Path.Combine(r.Servidor, "xlm123456789.xml");
                ClassXLMLARGA x = Escritor(r);

                Assert.True(x.Guarda_FormaLargaxlm(xml, "c1", Encabezado()));
                // Each key gets its own Statement4 element, in the order the entries were saved,
                // and each statement holds exactly one Detail.
                XElement[] st4 = XDocument.Load(xml).Root.Element(ns + "Schedules").Elements(ns + "Statement4").ToArray();
                Assert.Equal(new[] { "INTERESES", "DIVIDENDOS" }, st4.Select(s => (string)s.Element(ns + "Detail").Element(ns + "Stm4_Description")));
                Assert.Equal(new[] { 1, 1 }, st4.Select(s => s.Elements(ns + "Detail").Count()));
                // Each statement's totals hold only its own amount, not the combined 300. The
                // taxpayer's total is under TaxpayerTotals and the spouse's under SpouseTotals.
                Assert.Equal("100", (string)st4[0].Element(ns + "TaxpayerTotals").Element(ns + "Stm4_Txp_Total11"));
                Assert.Equal("200", (string)st4[1].Element(ns + "SpouseTotals").Element(ns + "Stm4_Sps_Total11"));
            }
        }

        /// <summary>A schedule R entry of 400 fields ("separador" first) with the given fields set.</summary>
        static string[] EntradaR(params string[] campos)
        {
            // Fields are given as index and value pairs. For example ("239", "CONDUCTO") sets
            // b[239]. An index that does not parse, or that is 400 or more, throws.
            string[] b = Enumerable.Repeat("", 400).ToArray();
            b[0] = "separador";
            for (int i = 0; i < campos.Length; i += 2) b[int.Parse(campos[i])] = campos[i + 1];
            return b;
        }

        /// <summary>The Schedules element of the return written and checked with those boxes ticked.</summary>
        static XElement Anejos(Registros r, params int[] casillas)
        {
            // Each call rewrites the long-form record with the given boxes and overwrites the same
            // xlm123456789.xml. A test can change the schedule records, call it again and get a
            // fresh Schedules element.
            GuardaPlanilla(r, casillas);
            string xml = Path.Combine(r.Servidor, "xlm123456789.xml");
            ClassXLMLARGA x = Escritor(r);
            Assert.True(x.Guarda_FormaLargaxlm(xml, "c1", Encabezado()), x.listaqerrores);
            Assert.True(x.Valida_FormaLargaxlm(xml), x.listaqerrores);
            return XDocument.Load(xml).Root.Element(ns + "Schedules");
        }

        static string Dato(XElement e, string nombre)
        {
            // Returns null, not an empty string, when the child is missing, because the explicit
            // string conversion of a null XElement is null.
            return (string)e.Element(ns + nombre);
        }

        [Fact]
        public void ScheduleRReadsEachEntryByItsOwnKindAndOwner()
        {
            using (var r = new Registros())
            {
                // A conduit entry, then one with no kind marker (read as K1), both of the
                // taxpayer; the second also has a part 3 corporation with a fiscal year (+278).
                string[] conducto = EntradaR("239", "CONDUCTO", "130", "1", "301", "CONDUCTO UNO", "302", "66-1111111");
                string[] sinmarca = EntradaR("100", "1", "201", "SIN MARCA", "202", "66-2222222",
                    "235", "CORP DOS", "236", "66-2222222", "278", "1", "264", "700");
                // The two 400-field entries are saved as one record by concatenation, so the
                // second starts at slot 400 with its own separator. The offsets given to EntradaR
                // are therefore relative to each entry.
                r.Guarda("c1AnejoR1datos", conducto.Concat(sinmarca).ToArray());

                // A joint return without CO: one schedule for both spouses, parts 1 and 3 alike.
                XElement r1 = Anejos(r, 97).Element(ns + "ScheduleR1");
                XElement[] socios = r1.Elements(ns + "PartnershipDetail").ToArray();
                Assert.Equal(new[] { "CONDUCTO UNO", "SIN MARCA" }, socios.Select(s => Dato(s, "R1_P1_Name")));
                Assert.Equal(new[] { "EC", "K1" }, socios.Select(s => Dato(s, "R1_P1_FormType")));
                XElement corp = r1.Element(ns + "CorpOfIndDetail");
                Assert.Equal("CORP DOS", Dato(corp, "R1_P3_Name"));
                Assert.Equal("Fiscal", Dato(corp, "R1_P3_YearType"));
                // Field +264 "700" of the second entry comes out as Part4 item 9.
                Assert.Equal("700", Dato(r1.Element(ns + "Part4Totals"), "R1_P4_Item9"));

                // 480.6F entries, owner at +100: the taxpayer's, then the spouse's without a control
                // number; a joint return with CO writes a schedule for each.
                string[] f1 = EntradaR("239", "480f", "100", "1", "201", "FONDO UNO", "202", "66-3333333");
                string[] f2 = EntradaR("239", "480f", "100", "2", "201", "FONDO DOS", "202", "66-4444444", "276", "1");
                // Saving under the same key replaces the earlier schedule R record. The first
                // PartnershipDetail is then the 480.6F entry FONDO UNO.
                r.Guarda("c1AnejoR1datos", f1.Concat(f2).ToArray());
                // Ticking 97 and 111 together splits the schedule in two: ScheduleR1 for the
                // taxpayer and ScheduleR1Spouse, whose element names carry the R1Sps_ prefix.
                XElement anejos = Anejos(r, 97, 111);
                XElement f = anejos.Element(ns + "ScheduleR1").Element(ns + "PartnershipDetail");
                Assert.Equal("FONDO UNO", Dato(f, "R1_P1_Name"));
                Assert.Equal("F", Dato(f, "R1_P1_FormType"));
                XElement fc = anejos.Element(ns + "ScheduleR1Spouse").Element(ns + "PartnershipDetail");
                Assert.Equal("FONDO DOS", Dato(fc, "R1Sps_P1_Name"));
                Assert.Equal("F", Dato(fc, "R1Sps_P1_FormType"));
                Assert.Equal("Fiscal", Dato(fc, "R1Sps_P1_YearType"));
                // The element is present but empty, so Dato returns "" rather than null.
                Assert.Equal("", Dato(fc, "R1Sps_P1_ControlNo"));
            }
        }

        [Fact]
        public void ARecordShorterThanItsFieldsMakesTheWriterFail()
        {
            using (var r = new Registros())
            {
                GuardaPlanilla(r);
                // A schedule H entry marked for the return (+77) that ends at +99, short of its fields.
                string[] h = new string[100];
                h[0] = "separador"; h[77] = "1";
                r.Guarda("c1AnejoHdatos", h);
                string xml = Path.Combine(r.Servidor, "xlm123456789.xml");
                ClassXLMLARGA x = Escritor(r);

                // The short record makes the writer return false, with no exception reaching the
                // test. Its message goes to listaqerrores.
                Assert.False(x.Guarda_FormaLargaxlm(xml, "c1", Encabezado()));
                Assert.StartsWith("NO SE PUDO GENERAR ", x.listaqerrores);
            }
        }
    }
}
