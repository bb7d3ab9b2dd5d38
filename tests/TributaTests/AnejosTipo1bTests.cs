/*
 * Drives the schedule dialogs the way the individual return does. Each test stores a saved record
 * under a key made of a client id plus a schedule suffix. It then creates the dialog with the
 * properties the caller sets and runs carga to load and compute. Finally it asserts the public
 * outputs and text boxes and closes the dialog. Several client keys can share one Registros store
 * inside a test, and the store is disposed when the test ends. The routing-number test needs no
 * store.
 */
using TributaTipo1;
using Xunit;

namespace TributaTests
{
    /// <summary>
    /// Schedules D, Q1, X, worksheet 185 and 480.6C as FormLargaNueva uses them: inputs set as
    /// the caller sets them, the saved lines loaded by carga (what the dialog's Load runs), the
    /// outputs read as the caller reads them. Also the routing-number check.
    /// </summary>
    public class AnejosTipo1bTests
    {
        /// <summary>
        /// Only the listed slots are filled; every other slot stays null, which the store reads
        /// back as "" (see RecordKeepsLengthAndEmptySlots).
        /// </summary>
        private static string[] Registro(int largo, params (int slot, string valor)[] lineas)
        {
            string[] r = new string[largo];
            foreach (var l in lineas) r[l.slot] = l.valor;
            return r;
        }

        [Fact]
        public void AnejoD_PerdidaHastaMilYVentaDeActivosSoloConVentaActivos()
        {
            using (var r = new Registros())
            {
                // Part I: -500 short, -500 long, no carryover: a loss of exactly 1,000 passes.
                r.Guarda("c1Anejo_D", Registro(8, (0, "-500"), (1, "-500"), (4, "9,000"), (5, "5,000")));
                // Slots 0 and 1 give -500 + -500 = -1,000 in textBox63. Part II is slot 4 less
                // slot 5, 9,000 - 5,000 = 4,000.
                var d = new AnejoDnuevo { Clientid = "c1", Servidor = r.Servidor, VentaActivos = true };
                d.carga();
                Assert.Equal("-1,000", d.textBox63.Text);
                Assert.Equal("4,000", d.salidaaD);
                d.Close();

                // 1,001 of loss is cut to 1,000; a gain goes whole; without an asset sale Part II gives "".
                r.Guarda("c2Anejo_D", Registro(8, (0, "-501"), (1, "-500"), (4, "9,000"), (5, "5,000")));
                // c3 holds no loss: 2,000 + 3,500 less the 500 in slot 2 is the 5,000 expected in
                // textBox63.
                r.Guarda("c3Anejo_D", Registro(8, (0, "2,000"), (1, "3,500"), (2, "500")));
                // Part II's slots match c1's, but with VentaActivos false salidaaD stays empty
                // instead of 4,000.
                var d2 = new AnejoDnuevo { Clientid = "c2", Servidor = r.Servidor, VentaActivos = false };
                d2.carga();
                Assert.Equal("-1,000", d2.textBox63.Text);
                Assert.Equal("", d2.salidaaD);
                var d3 = new AnejoDnuevo { Clientid = "c3", Servidor = r.Servidor };
                d3.carga();
                Assert.Equal("5,000", d3.textBox63.Text);
                d2.Close();
                d3.Close();
            }
        }

        [Fact]
        public void AnejoQ1_DosIngresosNetosParaLaPlanilla()
        {
            using (var r = new Registros())
            {
                // Two groups of three slots, the third of each left empty.
                r.Guarda("c1Anejo_Q1", "12,000", "2,500", "", "8,000", "1,000", "");
                var q = new anejoQ1 { Ano = "2021", Clientid = "c1", Servidor = r.Servidor };
                q.carga();
                // salidaparlarga1 is 12,000 - 2,500 = 9,500 as a long, while the second group,
                // 8,000 - 1,000, shows as "7,000" in textBox65.
                Assert.Equal(9500L, q.salidaparlarga1);
                Assert.Equal("7,000", q.textBox65.Text);
                q.Close();
            }
        }

        /// <summary>
        /// The rows straddle the 100,000 and 500,000 edges: 6% of 100,000 is 6,000, 10% of 100,001
        /// is 10,000 after dropping the fraction, 20% of 500,000 is 100,000, and 500,001 gives 0.
        /// </summary>
        [Theory]
        [InlineData("100,000", 6000L)]
        [InlineData("100,001", 10000L)]
        [InlineData("500,000", 100000L)]
        [InlineData("500,001", 0L)]
        public void AnejoX_TasaSegunIngresoDeServicios(string servicios, long esperado)
        {
            using (var r = new Registros())
            {
                // Slot 0 is the service income and slot 15 "1" the contributor's election; with
                // "0" there the result is 0 (see the next test).
                r.Guarda("c1Anejo_X", Registro(17, (0, servicios), (15, "1")));
                var x = new AnejoX { Clientid = "c1", Servidor = r.Servidor, linea2 = 40000, lineaquellama = "llp" };
                x.carga();
                Assert.Equal(esperado, x.salida1c);
                // No spouse amounts and no UsarCO, so the spouse output is 0 in every row.
                Assert.Equal(0L, x.salida2cy);
                x.Close();
            }
        }

        [Fact]
        public void AnejoX_ConyugeSoloConCOCreditoYEleccion()
        {
            using (var r = new Registros())
            {
                // Contributor 50,000 (3,000 at 6%) less the return's 1,000 credit; spouse 150,000
                // (15,000 at 10%) less an own credit of 500.
                r.Guarda("c1Anejo_X", Registro(17, (0, "50,000"), (7, "150,000"), (12, "500"), (15, "1"), (16, "1")));
                var co = new AnejoX { Clientid = "c1", Servidor = r.Servidor, UsarCO = true, estadopersonalfinalano = "1", creditoextrangero = "1,000" };
                co.carga();
                Assert.Equal(2000L, co.salida1c);
                Assert.Equal(14500L, co.salida2cy);

                // Without the optional computation the spouse column gives nothing.
                var sinCo = new AnejoX { Clientid = "c1", Servidor = r.Servidor, estadopersonalfinalano = "1" };
                sinCo.carga();
                // Without creditoextrangero the contributor keeps the full 3,000, and with UsarCO
                // unset the spouse's 150,000 is ignored.
                Assert.Equal(3000L, sinCo.salida1c);
                Assert.Equal(0L, sinCo.salida2cy);

                // A contributor who did not elect the option gives 0; a choice made on the return
                // (contribquierecoX) elects it.
                r.Guarda("c2Anejo_X", Registro(17, (0, "50,000"), (15, "0")));
                var noElige = new AnejoX { Clientid = "c2", Servidor = r.Servidor };
                noElige.carga();
                // c2 has slot 15 "0", so the 6% on 50,000 appears only when contribquierecoX is
                // set on the dialog.
                Assert.Equal(0L, noElige.salida1c);
                var elige = new AnejoX { Clientid = "c2", Servidor = r.Servidor, contribquierecoX = true };
                elige.carga();
                Assert.Equal(3000L, elige.salida1c);
                co.Close(); sinCo.Close(); noElige.Close(); elige.Close();
            }
        }

        [Fact]
        public void Hoja185_TotalYNoGuardaPlanillaRadicada()
        {
            using (var r = new Registros())
            {
                // Slots 0, 1, 3 and 7 hold 100, 200, 1,000 and 50; their sum, 1,350, shows in
                // textBox9 and is written to slot 8 on save.
                r.Guarda("c1Hoja185", "100", "200", "", "1,000", "", "", "", "50", "");
                var h = new Formworkhelp185 { Ano = "2021", Clientid = "c1", Servidor = r.Servidor };
                h.radioButton2.Visible = false;
                h.carga();
                Assert.Equal("1,350", h.textBox9.Text);

                // The lines are saved while the return is not e-filed, and not once it is.
                h.Clientid = "c2";
                // Changing Clientid points guarda at a new key, so c2's record holds only what
                // this dialog wrote.
                h.guarda();
                Assert.Equal("1,350", r.c.BinRecordLectorI("c2Hoja185", r.Servidor)[8]);
                h.Clientid = "c3";
                // With EfileConfirmado 2 guarda writes nothing, so no c3 record exists and the
                // reader returns null.
                h.EfileConfirmado = 2;
                h.guarda();
                Assert.Null(r.c.BinRecordLectorI("c3Hoja185", r.Servidor));
                h.Close();
            }
        }

        [Fact]
        public void Form4806C_CuatroCantidadesYConyugeSoloConEstado1()
        {
            using (var r = new Registros())
            {
                r.Guarda("c1F4806C", "PAGADOR A", "1,200.75", "300", "PAGADOR B", "2,000", "50.50", "");
                var f = new Form4806C { Clientid = "c1", Servidor = r.Servidor, estadopersonalfinalano = "1" };
                f.carga();
                // Each cast truncates: 1,200.75 becomes 1,200 and 50.50 becomes 50, so 1,200 + 300
                // + 2,000 + 50 = 3,550.
                long suma = (long)f.salida + (long)f.salidaC + (long)f.salida2 + (long)f.salidaC2;
                Assert.Equal(1200.75, f.salida);
                Assert.Equal(3550L, suma);

                var soltero = new Form4806C { Clientid = "c1", Servidor = r.Servidor, estadopersonalfinalano = "2" };
                soltero.carga();
                // Status "2" zeroes both spouse amounts but keeps the contributor's salida2 of
                // 300.
                Assert.Equal(0.0, soltero.salidaC);
                Assert.Equal(0.0, soltero.salidaC2);
                Assert.Equal(300.0, soltero.salida2);
                f.Close(); soltero.Close();
            }
        }

        [Fact]
        public void NumeroRuta_NueveDigitosConSumaDeControl()
        {
            var ruta = new ClassRutaBancaria();
            // The space and hyphen are dropped. The nine digits, weighted 3, 7, 1 repeating, sum
            // to 20, a multiple of 10.
            Assert.Equal("011000015", ruta.numeroruta(" 0110-00015"));
            // Only the last digit differs, making the weighted sum 21, so "" comes back.
            Assert.Equal("", ruta.numeroruta("011000016"));
            // Eight digits and a letter among nine characters are both refused with "".
            Assert.Equal("", ruta.numeroruta("01100001"));
            Assert.Equal("", ruta.numeroruta("01100001A"));
        }
    }
}
