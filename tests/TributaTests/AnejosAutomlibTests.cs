/*
 * Drives automlib schedule and helper forms against records saved in a Registros store, then
 * checks the values their callers read back. Each test saves one or more records under a client
 * key, points the form's Clientid and Servidor at the same store, and then runs its load and sum
 * methods. It then asserts on output properties, text boxes or the record as saved again. Forms
 * that compute or save only on closing are shown and closed rather than given a silent call. A
 * nested subclass reaches the protected anejoR1 writer, so a record saved by one form can be
 * checked through the XML it produces.
 */
using System;
using System.IO;
using System.Linq;
using System.Text;
using System.Threading;
using System.Windows.Forms;
using System.Xml;
using automlib;
using Garmebex;
using Xunit;

namespace TributaTests
{
    /// <summary>
    /// The schedule and helper forms of automlib that FormLargaNueva opens, run the way it runs
    /// them: values set through their members or their records, then the silent path (or, for a
    /// dialog-only form, Show and Close instead of ShowDialog), then the outputs it reads.
    /// </summary>
    public class AnejosAutomlibTests
    {
        /// <summary>
        /// Marks the first slot of each entry in multi-entry records: in c1Dependientes every
        /// dependent is this marker plus seven values, and each 400-value R entry holds it at index
        /// 0.
        /// </summary>
        private const string DSP = "separador";

        /// <summary>Gives anejoR1 (protected internal) to the test.</summary>
        private class EscritorR1 : ClassXLMLARGA
        {
            /// <summary>
            /// Writes one R1 block for client "c1", year "2021", from the given record and owner,
            /// and returns the XML text.
            /// </summary>
            public string Escribe(string[] datos, string dueno)
            {
                StringBuilder sb = new StringBuilder();
                // Fragment conformance lets the writer emit the R1 elements without a single
                // enclosing root element.
                using (XmlWriter w = XmlWriter.Create(sb, new XmlWriterSettings { ConformanceLevel = ConformanceLevel.Fragment }))
                {
                    anejoR1(w, "c1", "2021", "1", false, datos, dueno, null, false, "1");
                }
                // The StringBuilder is read only after the using block has disposed the writer, so
                // everything it buffered has been written out.
                return sb.ToString();
            }
        }

        /// <summary>
        /// Sets the status, dependents and income amounts on a fresh ANEJO_CT, then runs carga and
        /// sumaparaexportar in that order and returns the formatted credit.
        /// </summary>
        private static string Credito(string estado, int dependientes, long salarios, long salariosConyuge = 0, long otros = 0, string[] registro = null)
        {
            using (var r = new Registros())
            using (var ct = new ANEJO_CT())
            {
                // An optional stored record is saved before carga so the form loads it; the last
                // case in the test passes {"1", ""} and expects a credit of "0".
                if (registro != null) r.Guarda("c1AnejoCT", registro);
                ct.Clientid = "c1";
                ct.Servidor = r.Servidor;
                ct.estadopersonalfinalano = estado;
                ct.Dependientes = dependientes;
                ct.SalariosSueldospropinas = salarios;
                ct.SalariosSueldospropinasyug = salariosConyuge;
                ct.OtrosIngresosCt = otros;
                ct.carga();
                ct.sumaparaexportar();
                return ct.Salidacreditotrab;
            }
        }

        [Fact]
        public void CreditoPorTrabajoSigueLaTablaYSusLimites()
        {
            Assert.Equal("1,200", Credito("2", 0, 8000));
            // For status "2" with no dependents, the first four values fit 1,500 less 15% of wages
            // above 16,000: 17,000 gives 1,500 - 150 = 1,350, and 26,000 gives 1,500 - 1,500 = 0.
            Assert.Equal("1,500", Credito("2", 0, 16000));
            Assert.Equal("1,350", Credito("2", 0, 17000));
            Assert.Equal("0", Credito("2", 0, 26000));
            // Status "1" adds the spouse's earned income and starts the reduction later.
            Assert.Equal("1,500", Credito("1", 0, 9000, 9000));
            // Under status "2" the spouse's 5,000 is not added: 18,000 alone gives 1,500 - 15% of
            // 2,000 = 1,200.
            Assert.Equal("1,200", Credito("2", 0, 18000, 5000));
            // Dependents raise the credit: one dependent at 18,000 gives 3,500, and five at 15,000
            // give 6,500.
            Assert.Equal("3,500", Credito("2", 1, 18000));
            Assert.Equal("6,500", Credito("2", 5, 15000));
            // Other income of 10,000 leaves the 1,200 credit untouched, while 10,001 removes it
            // entirely.
            Assert.Equal("1,200", Credito("2", 0, 8000, otros: 10000));
            Assert.Equal("0", Credito("2", 0, 8000, otros: 10001));
            Assert.Equal("0", Credito("2", 0, 8000, registro: new[] { "1", "" }));
        }

        [Fact]
        public void DependientesSeCuentanPorCategoria()
        {
            using (var r = new Registros())
            using (var d = new dependietes())
            {
                // Each entry is name, surname, a blank, birth date, relation and two flags; LUIS
                // and RAUL carry "1" in the first flag and are the two counted as shared, and JOSE
                // and RAUL carry it in the second.
                r.Guarda("c1Dependientes",
                    DSP, "ANA", "RIVERA", "", "12/31/2003", "HIJA", "", "",
                    DSP, "BETO", "RIVERA", "", "01/01/2004", "HIJO", "", "",
                    DSP, "LUIS", "RIVERA", "", "1/1/2005", "HIJO", "1", "",
                    DSP, "EVA", "RIVERA", "", "06/15/2002", "HIJA", "", "",
                    DSP, "JOSE", "RIVERA", "", "06/15/1996", "HIJO", "", "1",
                    DSP, "RAUL", "RIVERA", "", "06/15/1995", "HIJO", "1", "1");
                d.Clientid = "c1";
                d.Servidor = r.Servidor;
                // Ages are taken at the end of Ano: ANA (12/31/2003) is 18, EVA 19 and RAUL 26, so
                // none of them falls in either under-17 count.
                d.Ano = "2021";
                d.carga();
                d.cuantosdepsonPorCat();
                d.Close();
                Assert.Equal(4, d.NoCompartido);
                Assert.Equal(2, d.Compartido);
                // Under 17 at the end of the year: LUIS (16) only; BETO is 17.
                Assert.Equal(0, d.Cantidadmenoresde17Nde);
                Assert.Equal(1, d.Cantidadmenoresde17NdeCompartido);
                // Work credit: 18 or younger (ANA, BETO, LUIS) or a student of 25 or younger (JOSE).
                Assert.Equal(4, d.creditotRABAJO);
            }
        }

        /// <summary>
        /// The optional prior-year record is saved before carga; Uno and Dos are the tax and the
        /// amount paid, and the addition is read from textBox70.
        /// </summary>
        private static string AdicionT(string uno, string dos, bool cualifica, string anterior = null)
        {
            using (var r = new Registros())
            using (var t = new Anejot())
            {
                if (anterior != null) r.Guarda("c1AnejoT", anterior);
                t.Clientid = "c1";
                t.Servidor = r.Servidor;
                t.Ano = "2021";
                t.Uno = uno;
                t.Dos = dos;
                t.cualificalarga = cualifica;
                t.carga();
                return t.textBox70.Text;
            }
        }

        [Fact]
        public void AnejoTCobraLaAdicionSobreLaInsuficiencia()
        {
            // 90% of 5,000 less 500 paid = 4,000, in four installments at 10% a year.
            Assert.Equal("266", AdicionT("5,000", "500", true));
            // Without cualificalarga the same figures give no addition.
            Assert.Equal("0", AdicionT("5,000", "500", false));
            // A smaller prior-year tax lowers the required payment: 2,000 - 500.
            Assert.Equal("100", AdicionT("5,000", "500", true, "2,000"));
            // Unpaid tax below 1,000 owes nothing; 1,000 does.
            Assert.Equal("0", AdicionT("1,999", "1,000", true));
            // Each nonzero result is about 6.65% of the shortfall: 4,000 gives 266, 2,000 - 500 =
            // 1,500 gives 100, and 90% of 2,000 less 1,000 = 800 gives 53.
            Assert.Equal("53", AdicionT("2,000", "1,000", true));
        }

        /// <summary>
        /// One empty R entry of 400 values; three of them concatenated make the 1,200-value record
        /// asserted after saving.
        /// </summary>
        private static string[] Bloque()
        {
            return Enumerable.Repeat("", 400).ToArray();
        }

        [Fact]
        public void AnejoRTotalizaPorDuenoYSeGuardaComoLoLeeAnejoR1()
        {
            using (var r = new Registros())
            {
                string clave = "c1" + new Clasedata().AnejoR1datos;
                string[] k1 = Bloque();
                // k1 and f place their amounts at 264 and 265, while co places its amounts at 364
                // and 365 and its name at 301.
                k1[0] = DSP; k1[280] = "1"; k1[100] = "1"; k1[201] = "SOCIEDAD UNO"; k1[202] = "66-1234567"; k1[264] = "1,000"; k1[265] = "5,000"; k1[205] = "77";
                string[] co = Bloque();
                co[0] = DSP; co[239] = "CONDUCTO"; co[130] = "2"; co[301] = "CONDUCTO DOS"; co[302] = "66-7654321"; co[364] = "300"; co[365] = "900";
                string[] f = Bloque();
                f[0] = DSP; f[239] = "480f"; f[100] = "1"; f[122] = "1"; f[201] = "FONDO TRES"; f[202] = "66-1111111"; f[264] = "200"; f[265] = "400";
                r.Guarda(clave, k1.Concat(co).Concat(f).ToArray());

                var a = new AnejoR2020 { Clientid = "c1", Servidor = r.Servidor, estadopersonalfinalano = "1" };
                a.carga();
                a.sumaparaexpo();
                // 264 gives 1,000 + 200 = 1,200 and 265 gives 5,000 + 400 = 5,400 for the
                // contributor; co's 300 and 900 lift the A totals to 1,500 and 6,300.
                Assert.Equal("1,500", a.sumadetodoslosanejosaexpotrtarA);
                Assert.Equal("1,200", a.sumadetodoslosanejosaexpotrtarCONTRY);
                Assert.Equal(6300, a.sumadetodoslosanejosaexpotrtarBrutoA);
                Assert.Equal(5400, a.sumadetodoslosanejosaexpotrtarBruto);

                // The dialog saves on closing; the saved record reloads to the same totals, keeps
                // the field this form does not show, and anejoR1 reads it.
                a.Show();
                a.Close();
                string[] guardado = r.c.BinRecordLectorI(clave, r.Servidor);
                // 1,200 values, one per slot of the three 400-value entries that were saved.
                Assert.Equal(1200, guardado.Length);
                Assert.Equal("77", guardado[205]);
                // b sets no status, yet the reloaded record still yields the 1,500 and 6,300 A
                // totals.
                var b = new AnejoR2020 { Clientid = "c1", Servidor = r.Servidor };
                b.carga();
                b.sumaparaexpo();
                Assert.Equal("1,500", b.sumadetodoslosanejosaexpotrtarA);
                Assert.Equal(6300, b.sumadetodoslosanejosaexpotrtarBrutoA);
                string xml = new EscritorR1().Escribe(guardado, "1");
                Assert.Contains("<R1_P1_Name>SOCIEDAD UNO</R1_P1_Name>", xml);
                Assert.Contains("<R1_P1_FormType>F</R1_P1_FormType>", xml);
                // For owner "1" the writer carries the 1,200 and 5,400 contributor totals and
                // leaves out co's entry.
                Assert.Contains("<R1_P4_Item9>1200</R1_P4_Item9>", xml);
                Assert.Contains("<R1_P4_Item10>5400</R1_P4_Item10>", xml);
                Assert.DoesNotContain("CONDUCTO DOS", xml);
            }
        }

        [Fact]
        public void AnejosB2YB3SumanElConyugeSoloConEstado1()
        {
            using (var r = new Registros())
            {
                // The first two values are names; 100 and 250 at slots 6 and 7 are counted under
                // both statuses, and 40 at slot 12 is counted only under status "1": 390 = 100 +
                // 250 + 40, and 350 = 100 + 250.
                string[] lineas = { "UNO", "DOS", "", "", "", "", "100", "250", "", "", "", "", "40", "", "", "", "", "" };
                r.Guarda("c1AnejoB2", lineas);
                r.Guarda("c1AnejoB3", lineas);
                foreach (string estado in new[] { "1", "2" })
                {
                    var b2 = new AnejoBEfile { Clientid = "c1", Servidor = r.Servidor, estadopersonalfinalano = estado, IngresoBrutoajustado = "20000" };
                    b2.carga();
                    b2.suma();
                    b2.guarda();
                    b2.Close();
                    var b3 = new ANEJO_B3 { Clientid = "c1", Servidor = r.Servidor, estadopersonalfinalano = estado, dependientes = 2 };
                    b3.carga();
                    b3.suma();
                    b3.guarda();
                    string total = b3.textBox16.Text;
                    b3.Close();
                    Assert.Equal(estado == "1" ? "390" : "350", b2.salida);
                    Assert.Equal(estado == "1" ? "390" : "350", total);
                }
                // After two rounds of carga, suma and guarda, the B3 record reads back exactly as
                // it was stored.
                Assert.Equal(lineas, r.c.BinRecordLectorI("c1AnejoB3", r.Servidor));
            }
        }

        [Fact]
        public void AnejoB4DaElTotalDeCadaPersonaAlCerrar()
        {
            using (var r = new Registros())
            {
                // 1,000 and 234 at slots 6 and 7 give the 1,234 in salida; the 500 at slot 12
                // reaches salida2 only under status "1".
                r.Guarda("c1AnejoB4", "A", "", "", "", "", "", "1,000", "234", "", "", "", "", "500", "", "", "", "", "");
                foreach (string estado in new[] { "1", "3" })
                {
                    var b4 = new AnejoB4 { Clientid = "c1", Servidor = r.Servidor, estadopersonalfinalano = estado };
                    // No load or sum call is made; the totals are asserted only after Show and
                    // Close.
                    b4.Show();
                    b4.Close();
                    Assert.Equal(1234, b4.salida);
                    Assert.Equal(estado == "1" ? 500 : 0, b4.salida2);
                }
            }
        }

        [Fact]
        public void Detalle8SumaLasColumnasQueMarcaElLlamador()
        {
            using (var r = new Registros())
            {
                r.Guarda("c1Detalle8", "A", "B", "", "", "100", "50", "", "", "30", "", "", "");
                var d = new Detalle8 { Clientid = "c1", Servidor = r.Servidor };
                d.checkBox3.Checked = true;
                d.checkBox4.Checked = true;
                d.carga();
                // With boxes 3 and 4 checked, all of 100, 50 and 30 are summed.
                Assert.Equal("180", d.textBox10.Text);
                d.checkBox3.Checked = false;
                d.checkBox1.Checked = true;
                // No second carga runs, yet after box 3 is cleared and box 1 checked the total
                // already reads 150 = 100 + 50.
                Assert.Equal("150", d.textBox10.Text);
                d.Close();
            }
        }

        [Fact]
        public void FormaDeEsperaTerminaConPausarOConParar()
        {
            // With pausar set, the form is expected to dispose itself; the loop pumps the message
            // queue so its events can run on this thread, and the 15-second limit stops the test
            // from waiting forever.
            var f = new FormFavorEsperer { label1 = { Text = "PROCESANDO" }, pausar = true };
            f.Show();
            DateTime limite = DateTime.Now.AddSeconds(15);
            while (!f.IsDisposed && DateTime.Now < limite)
            {
                Application.DoEvents();
                Thread.Sleep(20);
            }
            Assert.True(f.IsDisposed);

            // Without pausar the form is still open after about 300 ms of pumping, and parar
            // leaves it disposed by the time the next line checks it.
            var g = new FormFavorEsperer();
            g.Show();
            Application.DoEvents();
            Thread.Sleep(300);
            Application.DoEvents();
            Assert.False(g.IsDisposed);
            g.parar();
            Assert.True(g.IsDisposed);
        }
    }
}
