/*
 * Runs the TributaTipo1 schedule forms against records saved in a Registros store and checks the
 * amounts each exposes, including what it saves back. Helpers build each form with fixed inputs
 * plus the few values a test varies, then call its load, sum and save methods and return it for
 * asserts. Two builders lay values at fixed offsets: Entrada for one schedule H entry and
 * RegistroCO for the CO record. Many tests run statuses "1" and "2" to show that spouse amounts
 * count only under "1". Two nested subclasses reach OnFormClosing and the protected AnejoH writer,
 * so a saved schedule H record can be checked through its XML.
 */
using System.IO;
using System.Windows.Forms;
using System.Xml;
using automlib;
using TributaTipo1;
using Xunit;

namespace TributaTests
{
    /// <summary>
    /// The TributaTipo1 schedule forms, each run as FormLargaNueva runs it (the silent path where
    /// there is one), reading back what the return reads.
    /// </summary>
    public class AnejosTipo1Tests
    {
        /// <summary>
        /// Builds a 171-slot entry: every slot "", slot 0 the Clasedata DSP marker, slot 77 "1",
        /// then each offset/value pair; an odd number of arguments throws IndexOutOfRangeException
        /// on campos[i + 1].
        /// </summary>
        private static string[] Entrada(params string[] campos)
        {
            // campos: offset, value, offset, value ... of one schedule H entry (171 values from DSP)
            string[] e = new string[171];
            // A new string array holds nulls, so every slot is first set to "" and only the given
            // pairs differ.
            for (int i = 0; i < e.Length; i++) e[i] = "";
            e[0] = new Clasedata().DSP;
            // Every entry gets "1" here; a pair naming offset 77 overrides it.
            e[77] = "1";
            for (int i = 0; i < campos.Length; i += 2) e[int.Parse(campos[i])] = campos[i + 1];
            return e;
        }

        /// <summary>
        /// Fixed inputs are status "2", 10,000 of income outside Puerto Rico and 1,500 of 480.7C
        /// contributions; the form runs carga, anejoshypoteca(true), suma and guarda.
        /// </summary>
        private static fa AnejoA(Registros r, string ingreso)
        {
            var a = new fa { lineaquellama = "llp", NesesitaProrateo = true, UsarCO = false, formalarga = true, Servidor = r.Servidor,
                estadopersonalfinalano = "2", soydiag = true, Clientid = "c1", IngresofueradePR = "10000",
                AportacionesSistemasgubernamentalesPensionesORretiro7C = "1500" };
            // Income is handed over only when it parses above zero; "0" leaves the form with the
            // income from its own record.
            if (r.c.tranformacadealong(ingreso) > 0) a.Ingresobrutoajustado = ingreso;
            a.carga();
            a.anejoshypoteca(true);
            a.suma();
            a.guarda();
            return a;
        }

        [Fact]
        public void AnejoASilencioso()
        {
            using (var r = new Registros())
            {
                r.Guarda("c1Anejo_A", "50,000", "", "1,000");
                // A contributor's 1098 (interest and points) and a spouse's, which status "2" leaves out.
                r.Guarda("c1F1098", "separador", "BANCO", "66-1", "0", "3,000", "200", "separador", "COOP", "66-2", "1", "900", "0");
                var a = AnejoA(r, "40,000");
                // 5,700 is the 2,500 the record alone gives (next test) plus the contributor's
                // 3,000 + 200 = 3,200 from the 1098; the spouse's 900 is left out.
                Assert.Equal("5,700", a.textBox43.Text);
                // 5,700 x (40,000 - 10,000) / 40,000
                Assert.Equal("4,275", a.textBox76.Text);
                Assert.True(a.NesesitaProrateo);
                string[] guardado = r.c.BinRecordLectorI("c1Anejo_A", r.Servidor);
                // The passed 40,000 replaces the stored 50,000 in slot 0, and slot 1 keeps the
                // 3,200 from the 1098.
                Assert.Equal("40,000", guardado[0]);
                Assert.Equal("3,200", guardado[1]);
                a.Close();
            }
        }

        [Fact]
        public void AnejoAGuardaSuIngresoSiNoLlegaUnoMayorQueCero()
        {
            using (var r = new Registros())
            {
                r.Guarda("c1Anejo_A", "50,000", "", "1,000");
                // 2,500 x (50,000 - 10,000) / 50,000
                Assert.Equal("2,000", AnejoA(r, "0").textBox76.Text);
                // Once 40,000 is passed and saved, the same 2,500 prorates as 2,500 x 30,000 /
                // 40,000 = 1,875.
                Assert.Equal("1,875", AnejoA(r, "40,000").textBox76.Text);
            }
        }

        /// <summary>
        /// casoCoautomatico and guarda run only when carga returns true; the fixed inputs are 2,000
        /// of outside income for the contributor, 0 for the spouse, and a 7,000 youth exemption.
        /// </summary>
        private static AnejoIE IE(Registros r, string estado)
        {
            var aie = new AnejoIE { estadopersonalfinalano = estado, Formalargasy = true, Servidor = r.Servidor, Clientid = "c1",
                calladoporfavor = true, IngresodefuentesfueradePuertoRico = "2,000", IngresodefuentesfueradePuertoRicoc = "0",
                IngresodefedralexentoNoco = "", IngresoexentoJobenesfedco = "7,000", UsarCO = true };
            if (aie.carga())
            {
                aie.casoCoautomatico();
                aie.guarda();
            }
            return aie;
        }

        [Fact]
        public void AnejoIESilencioso()
        {
            using (var r = new Registros())
            {
                var vacio = IE(r, "1");
                Assert.Null(r.c.BinRecordLectorI("c1Anejo_IE", r.Servidor));
                Assert.Equal("2000", vacio.totalIEparte3Alinea1Contry);

                // Lines 1 to 6, contributor then spouse; line 12 last.
                r.Guarda("c1Anejo_IE", "10,000", "8,000", "5,000", "0", "300", "400", "0", "6,000", "1,000", "500",
                    "2,500", "0", "", "", "", "", "", "", "", "", "900", "0", "15", "10");
                var aie = IE(r, "1");
                Assert.Equal(10000, aie.totalIESSA1099);
                Assert.Equal(8000, aie.totalIESSA1099C);
                Assert.Equal(5000, aie.PensionesExentasIE);
                Assert.Equal("300", aie.IEDesempleo);
                Assert.Equal("400", aie.IEDesempleoConyu);
                Assert.Equal(7000, aie.ingreexejobenes);
                Assert.Equal(6000, aie.ingreexejobenesc);
                Assert.Equal("1000", aie.IErembolsosnegocioscontry);
                Assert.Equal(2500, aie.ingresodenegosiosyexentosparacredtrab);
                // 10,000 + 5,000 + 300 + 7,000 + 1,000 + 2,500 + 2,000 = 27,800; the spouse's
                // total is 8,000 + 400 + 6,000 + 500 = 14,900.
                Assert.Equal("27800", aie.totalIEparte3Alinea1Contry);
                Assert.Equal("14900", aie.totalIEparte3Alinea1Conyu);
                Assert.Equal("27800", aie.CanIEparachekearajustegradualtotexensionbContry);
                Assert.Equal("900", aie.totalcontribbasicaaltIEcontry);
                Assert.Equal(15, aie.calculadoralineaporcientodescuento);
                Assert.Equal(15000, aie.restass);
                Assert.Equal(7000, aie.ingresosumarrcreditotrabsinrebolsos);
                // The work-credit sums are 7,000 + 1,000 = 8,000 and 6,000 + 500 = 6,500, or 7,000
                // without the reimbursement.
                Assert.Equal(8000, aie.ingresosumarcreditotrab);
                Assert.Equal(6500, aie.ingresosumarcreditotrabc);
                Assert.Equal("37700", aie.limiteHypotecIEsinH);
                // Slot 6 was stored as "0"; after guarda it holds the 7,000 youth amount passed
                // in.
                Assert.Equal("7,000", r.c.BinRecordLectorI("c1Anejo_IE", r.Servidor)[6]);
                Assert.Equal("AnejoIE", aie.Name);
            }
        }

        [Fact]
        public void AnejoIESoloElEstado1LlevaLasCantidadesDelConyuge()
        {
            using (var r = new Registros())
            {
                r.Guarda("c1Anejo_IE", "10,000", "8,000", "", "", "300", "400");
                var aie = IE(r, "2");
                Assert.Equal(10000, aie.totalIESSA1099);
                Assert.Equal(0, aie.totalIESSA1099C);
                Assert.Equal("0", aie.IEDesempleoConyu);
                Assert.Equal("0", aie.totalIEparte3Alinea1Conyu);
                // Status "2" zeroes the spouse's amounts but does not change the record: reloading
                // under "1" gives 8,000 again.
                Assert.Equal(8000, IE(r, "1").totalIESSA1099C);
            }
        }

        /// <summary>
        /// ResidentePr is set only when requested; carga runs before creditotrabajosuma, with
        /// status "1" and 2,000 of 480.7 contributions.
        /// </summary>
        private static AnejoCOLargEFILE CO(Registros r, bool residente)
        {
            var co = new AnejoCOLargEFILE { Clientid = "c1", Servidor = r.Servidor, estadopersonalfinalano = "1",
                AportacionesSistemasgubernamentalesPensionesORretiro7 = "2,000", silencioso = true };
            if (residente) co.ResidentePr = true;
            co.SoyControlrem = true;
            co.carga();
            co.creditotrabajosuma();
            return co;
        }

        /// <summary>A CO record: lines (row, contributor value, spouse value ...) and the check boxes 1 to 5.</summary>
        private static string[] RegistroCO(string marcas, params string[] filas)
        {
            // Rows: wages, federal wages, pensions, K, L, M, N, other, AGI, retirement, other
            // deductions, net, tax, withheld (two values each); then textBox120 and the boxes.
            string[] datos = new string[34];
            // Each triple is a row, a contributor value and a spouse value, placed at 2*row and
            // 2*row+1; any row above 16 runs past the 34 slots, and slots not given stay null.
            for (int i = 0; i < filas.Length; i += 3)
            {
                int fila = int.Parse(filas[i]);
                datos[2 * fila] = filas[i + 1];
                datos[2 * fila + 1] = filas[i + 2];
            }
            // Each character of marcas fills one slot from 29 on, so five marks cover slots 29 to
            // 33.
            for (int i = 0; i < marcas.Length; i++) datos[29 + i] = marcas.Substring(i, 1);
            return datos;
        }

        [Fact]
        public void AnejoCOSilencioso()
        {
            using (var r = new Registros())
            {
                // Rows 0 to 3, 10 and 13 are filled and the marks check boxes 3 and 5: 30,000 +
                // 1,200 + 4,000 = 35,200 for the contributor and 20,000 + 5,000 + 800 = 25,800 for
                // the spouse.
                string[] datos = RegistroCO("00101", "0", "30,000", "20,000", "1", "0", "5,000", "2", "1,200", "800", "3", "4,000", "0",
                    "10", "1,000", "0", "13", "900", "300");
                // Slot 28 is the one that appears in textBox120.
                datos[28] = "3,500";
                r.Guarda("c1Anejo_CO", datos);
                var co = CO(r, false);
                Assert.Equal("35,200", co.textBox47.Text);
                Assert.Equal("25,800", co.textBox48.Text);
                Assert.Equal("30,000", co.textBox6.Text);
                Assert.Equal("20,000", co.textBox7.Text);
                Assert.Equal("5,000", co.textBox10.Text);
                Assert.Equal("1,200", co.textBox25.Text);
                Assert.Equal("900", co.textBox5.Text);
                Assert.Equal("300", co.textBox8.Text);
                Assert.Equal("3,500", co.textBox120.Text);
                // Net 35,200 - 2,000 (480.7C) - 1,000 = 32,200 gives 1,120 + 14% of 7,200 = 2,128;
                // the spouse's 25,800 gives 1,120 + 14% of 800 = 1,232.
                Assert.Equal("3360", co.ContriDeterminadaInd);
                Assert.Equal("4000", co.DeducioneskT);
                Assert.Equal("4000", co.DeducioneskAmbos);
                Assert.Equal(30000, co.SalariosSueldospropinasCt);
                // The spouse's wages include the 5,000 of federal wages: 20,000 + 5,000.
                Assert.Equal(25000, co.SalariosSueldospropinasCtCony);
                Assert.Equal("4000", co.GananciaIndustriaoNegocioCt);
                Assert.True(co.hay480a);
                Assert.False(co.hay480b);
                Assert.True(co.inf487creoHAnual);
                co.Close();
            }
        }

        [Fact]
        public void AnejoCOSoloPoneResidenteCuandoLlegaMarcado()
        {
            using (var r = new Registros())
            {
                // Without a stored record or the flag, the contributor is not resident.
                Assert.False(CO(r, false).ResidentePr);
                Assert.True(CO(r, true).ResidentePr);
                r.Guarda("c1Anejo_CO", RegistroCO("1"));
                // A record whose first mark is "1" sets ResidentePr even though the helper was not
                // asked to.
                Assert.True(CO(r, false).ResidentePr);
            }
        }

        private static anejoO O(Registros r, string estado, string otros, string regular)
        {
            // Only the status, other income and regular tax vary between calls; carga, suma and
            // sumaparaexpo run before Close.
            var o = new anejoO { lineaquellama = "llp", Clientid = "c1", Servidor = r.Servidor, estadopersonalfinalano = estado,
                contribuciones = regular, CreditContrybEstadosUnidos = "0", ingresocbak = "4,000", ingresocbaJ = "3,000",
                DeducionesL = "", DeducionesM = "", DeducionesN = "", totalcontribbasicaaltIEcontry = "1000",
                totalcontribbasicaaltIEconyu = "500", Otrosingresos = otros, Deduciones = "2,000", Ajustegradual = "0",
                soydiag = true, SoyAutomatico = true };
            o.carga();
            o.suma();
            o.sumaparaexpo();
            o.Close();
            return o;
        }

        [Fact]
        public void AnejoOSilencioso()
        {
            using (var r = new Registros())
            {
                // Line 1 saved (wages) and the credits carried from earlier years, 300 and 200.
                string[] lineas = new string[16];
                lineas[0] = "60,000";
                lineas[12] = "300";
                lineas[13] = "200";
                r.Guarda("c1Anejo_O", lineas);
                // 60,000 + 10,000 + 7,000 + 1,500 - 2,000 = 76,500 at 5% = 3,825 against 3,000.
                Assert.Equal("825", O(r, "1", "10,000", "3,000").exportarco1);
                var o = O(r, "1", "10,000", "4,000");
                // A regular tax of 4,000 exceeds 3,825, so nothing is due and 4,000 - 3,825 = 175
                // is claimable.
                Assert.Equal("0", o.exportarco1);
                Assert.Equal(175, o.Creditocontribreclamableconanoant);
                Assert.Equal(175, o.CreditocontribreclamableconanoantAmbos);
                o = O(r, "1", "10,000", "5,000");
                Assert.Equal(300, o.Creditocontribreclamableconanoant);
                // At 5,000 the gap of 1,175 is capped by the carried credits: 300 for the
                // contributor, and 300 + 200 = 500 for both.
                Assert.Equal(500, o.CreditocontribreclamableconanoantAmbos);
                // Under status "2" the spouse's 200 is not added.
                Assert.Equal(300, O(r, "2", "10,000", "5,000").CreditocontribreclamableconanoantAmbos);
            }
        }

        [Fact]
        public void AnejoOSoloPasadoDe25000()
        {
            using (var r = new Registros())
            {
                // 18,500 + 7,000 + 1,500 - 2,000 = 25,000, where the tax starts; one more gives 1%.
                Assert.Equal("0", O(r, "1", "18,500", "0").exportarco1);
                Assert.Equal("250", O(r, "1", "18,501", "0").exportarco1);
            }
        }

        /// <summary>
        /// Status "2" with automatic use; carga then guarda, then Close.
        /// </summary>
        private static anejoP P(Registros r, string neto, string exenciones)
        {
            var p = new anejoP { formalarga = true, Servidor = r.Servidor, soydiag = true, ingresoneto = neto, Clientid = "c1",
                UsarAutomatico = true, EXENCIONesvarias = exenciones, estadopersonalfinalano = "2" };
            p.carga();
            p.guarda();
            p.Close();
            return p;
        }

        [Fact]
        public void AnejoPSilencioso()
        {
            using (var r = new Registros())
            {
                // 5% of the 100,000 above 500,000 gives 5,000.
                Assert.Equal("5000", P(r, "600,000", "0").exportarco1);
                // Slot 5 of the saved record holds the same amount in formatted form.
                Assert.Equal("5,000", r.c.BinRecordLectorI("c1Anejo_P", r.Servidor)[5]);
                // 5% of 500,000 is 25,000, more than 8,895 + 33% of 3,000.
                Assert.Equal("9885", P(r, "1,000,000", "3,000").exportarco1);
                Assert.Equal("0", P(r, "500,000", "0").exportarco1);
                // Exactly 500,000 owes nothing, while 20 above it gives 5% of 20 = 1.
                Assert.Equal("1", P(r, "500,020", "0").exportarco1);
            }
        }

        [Fact]
        public void AnejoHSilencioso()
        {
            using (var r = new Registros())
            {
                string[] uno = Entrada("150", "RETIRO ELA", "19", "C-1", "74", "1", "112", "20,000", "113", "15,000", "117", "5,000", "118", "4,000");
                string[] dos = Entrada("150", "FEDERAL", "74", "2", "112", "8,000", "113", "6,000", "117", "2,000", "118", "1,500");
                // The two 171-slot entries sit back to back at 0 and 171 in one record.
                string[] datos = new string[342];
                uno.CopyTo(datos, 0);
                dos.CopyTo(datos, 171);
                r.Guarda("c1" + new Clasedata().AnejoHdatos, datos);
                foreach (string estado in new[] { "1", "2" })
                {
                    var h = new anejoH { estadopersonalfinalano = estado, Ano = "2021", Clientid = "c1", lineaquellama = "forma corta",
                        formalarga = true, Diaplanilla = "", Servidor = r.Servidor, soydiag = true };
                    h.cargaexp();
                    h.sumaparaexpoExp();
                    h.Close();
                    Assert.True(h.inf487creoHAnual);
                    Assert.Equal(20000, h.anualsumalínea7PartIIAnejoHCréditoporTrabajo);
                    Assert.Equal(15000, h.Cantydaexentap2l8);
                    Assert.Equal(5000, h.ParaCoAnejoHIndividuoParteIIlínea12Contrib);
                    Assert.Equal(4000, h.Ingresopension);
                    long conyuge = estado == "1" ? 1 : 0;
                    Assert.Equal(8000 * conyuge, h.anualsumalínea7PartIIAnejoHCréditoporTrabajoY);
                    Assert.Equal(6000 * conyuge, h.Cantydaexentap2l8Conyuge);
                    Assert.Equal(2000 * conyuge, h.ParaCoAnejoHIndividuoParteIIlínea12Conyuge);
                    Assert.Equal(1500 * conyuge, h.IngresopensuionYu);
                    // The pension sum includes the spouse's 1,500 only under status "1".
                    Assert.Equal(4000 + 1500 * conyuge, h.sumadetodoslosanejosaexpotrtar);
                }
            }
        }

        /// <summary>Schedule H closed as its dialog closes, without showing it.</summary>
        private class anejoHCerrado : anejoH
        {
            /// <summary>
            /// Raises OnFormClosing with UserClosing so the form's closing work runs without the
            /// form being shown.
            /// </summary>
            public void Cierra()
            {
                OnFormClosing(new FormClosingEventArgs(CloseReason.UserClosing, false));
            }
        }

        private class EscritorH : Garmebex.ClassXLMLARGA
        {
            public string Escribe(string[] datos)
            {
                var texto = new StringWriter();
                using (var w = XmlWriter.Create(texto, new XmlWriterSettings { ConformanceLevel = ConformanceLevel.Fragment }))
                {
                    // Writes schedule H from the record for client "c1", passing "h" and null for
                    // the remaining arguments.
                    AnejoH(w, datos, "c1", "h", null);
                }
                return texto.ToString();
            }
        }

        [Fact]
        public void AnejoHGuardaLoQueLeeElEscritorXml()
        {
            using (var r = new Registros())
            {
                string clave = "c1" + new Clasedata().AnejoHdatos;
                // The ID 66-0123456, owner "2", start date 1998/06/15 from slots 101 to 103, and
                // amounts 100, 20,000 and 4,000 are each traced into the XML asserts below.
                r.Guarda(clave, Entrada("150", "RETIRO ELA", "12", "66-0123456", "19", "C-1", "74", "2", "65", "1", "158", "1",
                    "153", "1", "103", "15", "102", "06", "101", "1998", "105", "100", "112", "20,000", "118", "4,000"));
                var h = new anejoHCerrado { estadopersonalfinalano = "1", Clientid = "c1", Servidor = r.Servidor };
                h.cargaexp();
                // The record is loaded and saved through closing before the writer reads it.
                h.Cierra();
                string xml = new EscritorH().Escribe(r.c.BinRecordLectorI(clave, r.Servidor));
                Assert.Contains("<H_RecipientOfPension>Spouse</H_RecipientOfPension><H_TypeOfIncome>Annuity</H_TypeOfIncome>"
                    + "<H_PensionGranter>PVT</H_PensionGranter>", xml);
                Assert.Contains("<H_PlaceServicePerformed>PR</H_PlaceServicePerformed><H_DateStartedPension>1998-06-15</H_DateStartedPension>"
                    + "<H_PensionerPayerName>RETIRO ELA</H_PensionerPayerName>", xml);
                // The hyphen is dropped from the stored ID.
                Assert.Contains("<H_PensionerID>660123456</H_PensionerID>", xml);
                Assert.Contains("<H_Item1>100</H_Item1>", xml);
                Assert.Contains("<H_Item7>20000</H_Item7>", xml);
                Assert.Contains("<H_Item13>4000</H_Item13>", xml);
            }
        }

        [Fact]
        public void AnejoFyFFSilencioso()
        {
            using (var r = new Registros())
            {
                // Rows contributor, spouse, both: IRA, government plans, qualified plans, hurricane,
                // gross and expenses of miscellaneous income, net; then distributions C, D, E.
                r.Guarda("c1Anejo_F", "1,000", "500", "", "2,000", "0", "", "3,000", "700", "", "400", "100", "", "5,000", "1,000", "",
                    "800", "0", "", "", "", "", "10", "20", "30");
                r.Guarda("c1Anejo_FF", "600", "100", "", "1,000", "", "", "", "", "50", "", "70", "80");
                foreach (string estado in new[] { "1", "2" })
                {
                    var f = new ANEJOF { Clientid = "c1", estadopersonalfinalano = estado, Ano = "2021", Servidor = r.Servidor };
                    f.carga();
                    f.sumaparaexpo();
                    f.Close();
                    long conyuge = estado == "1" ? 1 : 0;
                    Assert.Equal(1000, f.irasaport);
                    Assert.Equal(1000 + 500 * conyuge, f.irasaportA);
                    Assert.Equal(2000, f.totplanesgubA);
                    Assert.Equal(700, f.DistPlanCompedifyoRetiroCualiC);
                    Assert.Equal(3000 + 700 * conyuge, f.DistPlanCompedifyoRetiroCualiA);
                    Assert.Equal(400 + 100 * conyuge, f.anejofingresoHuracanA);
                    // The net miscellaneous income is 5,000 - 800 = 4,200; the spouse's 1,000
                    // counts toward the A total only under status "1".
                    Assert.Equal(4200, f.ingresomisel);
                    Assert.Equal(1000, f.ingresomiselC);
                    Assert.Equal(4200 + 1000 * conyuge, f.ingresomiselA);
                    Assert.Equal(1000, f.IngresosMiscelAneosbrutoc);

                    // F's C, D and E distributions are handed to FF.
                    var ff = new AnejoFF { Clientid = "c1", estadopersonalfinalano = estado, Servidor = r.Servidor,
                        diviColC = f.DistribC, diviColD = f.DistribD, diviColE = f.DistribE };
                    ff.carga();
                    ff.sumaparaexpo();
                    ff.Close();
                    // 600 - 100 = 500 of interest, with 600 before expenses.
                    Assert.Equal(500, ff.Intereses);
                    Assert.Equal(600, ff.salidaparainteresessingasto);
                    // 1,000 + 10 + 20 + 30 = 1,060 gross, and less the 50 in slot 8 this gives the
                    // 1,010 of dividends.
                    Assert.Equal(1060, ff.Dividendocorpbruto);
                    Assert.Equal(1010, ff.Dividendos);
                    Assert.Equal(70, ff.Otrosingresos);
                    Assert.Equal(80, ff.IngresosMiscelAneosbruto);
                }
            }
        }

        [Fact]
        public void AnejoF1DiceSiHayIngresoNeto()
        {
            using (var r = new Registros())
            {
                var f1 = new AnejoF1 { Clientid = "c1", lineaquellama = "formaCO", Servidor = r.Servidor, soydiag = true };
                f1.carga();
                Assert.Equal(0, r.c.tranformacadealong(f1.DATASalida[0]));
                r.Guarda("c1Anejo_F1", "3,000", "1,200");
                // A second carga on the same instance reads the newly saved record: 3,000 - 1,200
                // = 1,800.
                f1.carga();
                f1.Close();
                Assert.Equal(1800, r.c.tranformacadealong(f1.DATASalida[0]));
            }
        }

        [Fact]
        public void Form2668SigueLaTabla()
        {
            using (var r = new Registros())
            {
                var netos = new[] { "9,000", "25,000", "41,500", "61,500", "71,500" };
                // Consecutive rows rise by 14% of 16,500 = 2,310, by 25% of 20,000 = 5,000 and by
                // 33% of 10,000 = 3,300.
                var contribucion = new long[] { 0, 1120, 3430, 8430, 11730 };
                for (int i = 0; i < netos.Length; i++)
                {
                    r.Guarda("c1F2668", netos[i], "1,000");
                    var f = new Form2668 { Clientid = "c1", estadopersonalfinalano = "1", Servidor = r.Servidor };
                    f.carga();
                    f.Close();
                    Assert.Equal(contribucion[i], f.salida1);
                }
                r.Guarda("c1F2668", "20,000", "10,000");
                // With no status set, the two amounts in the record produce separate results in
                // salida1 and salida1a.
                var ambos = new Form2668 { Clientid = "c1", Servidor = r.Servidor };
                ambos.carga();
                Assert.Equal(770, ambos.salida1);
                Assert.Equal(1820, ambos.salida1a);
            }
        }
    }
}
