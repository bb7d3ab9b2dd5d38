/*
 * Runs FormLargaNueva's own handlers without showing it. Abrir sets the client, year, a fixed
 * heading and silent mode, then invokes the private Load handler by reflection. Tests then act as
 * a user would: Entrar sets a box's text and raises Leave so that box's handlers recompute,
 * checkboxes are toggled directly, and private schedule routines and the FormClosing handler are
 * called by name. Results come from designer fields, private fields, public members or the record
 * saved under "c1FLargaN". Modal schedule dialogs are answered by a WinForms Timer whose ticks run
 * inside the dialog's message loop.
 */
using System;
using System.Reflection;
using System.Windows.Forms;
using TributaTipo1;
using Xunit;

namespace TributaTests
{
    /// <summary>
    /// The individual return (FormLargaNueva) through its own code: opened for a client whose
    /// records the test writes (Load without showing the form), amounts entered and left, the
    /// personal status boxes, a schedule brought back silently, and closing. SOysilente is set as
    /// a silent opener would, so no message box is reached.
    /// </summary>
    public class FormLargaNuevaTests
    {
        /// <summary>
        /// Designer fields and handlers are private instance members, so GetField and GetMethod
        /// need both Public and NonPublic to find them.
        /// </summary>
        const BindingFlags Todo = BindingFlags.Public | BindingFlags.NonPublic | BindingFlags.Instance;

        /// <summary>
        /// A 153-slot heading with every slot "" so none is null. Slots 22, 24 and 28 hold the
        /// taxpayer's names and number, and 43, 44 and 46 the spouse's. Slots 40-42 and 47-49 each
        /// hold a date in three parts. The W-2 test uses numbers equal to slots 28 and 46.
        /// </summary>
        static string[] Encabezado()
        {
            string[] h = new string[153];
            for (int i = 0; i < h.Length; i++) h[i] = "";
            h[22] = "RIVERA"; h[24] = "JUAN"; h[28] = "123-45-6789";
            h[43] = "ANA"; h[44] = "RIVERA"; h[46] = "987-65-4321";
            h[40] = "10"; h[41] = "05"; h[42] = "1970"; h[47] = "12"; h[48] = "03"; h[49] = "1972";
            return h;
        }

        static FormLargaNueva Abrir(Registros r)
        {
            var f = new FormLargaNueva { Clientid = "c1", Servidor = r.Servidor, Ano = "2021", Heading = Encabezado(), SOysilente = true };
            // Load is called with the form as sender, and the form itself is never displayed.
            Llamar(f, "FormLargaNueva_Load", f, EventArgs.Empty);
            return f;
        }

        static object Llamar(FormLargaNueva f, string metodo, params object[] args)
        {
            // GetMethod returns null for an unknown name, making Invoke throw
            // NullReferenceException; a name with overloads throws AmbiguousMatchException
            // instead.
            return typeof(FormLargaNueva).GetMethod(metodo, Todo).Invoke(f, args);
        }

        static T Campo<T>(FormLargaNueva f, string nombre)
        {
            // If T does not match the field's type the cast throws InvalidCastException; an
            // unknown name gives NullReferenceException.
            return (T)typeof(FormLargaNueva).GetField(nombre, Todo).GetValue(f);
        }

        /// <summary>
        /// Numbers are the designer's textBoxN and checkBoxN names, which need not equal record
        /// slots; checkBox36, for example, is saved at slot 136.
        /// </summary>
        static TextBox Caja(FormLargaNueva f, int n) { return Campo<TextBox>(f, "textBox" + n); }
        static CheckBox Casilla(FormLargaNueva f, int n) { return Campo<CheckBox>(f, "checkBox" + n); }

        /// <summary>Types an amount and leaves the box, as the user does.</summary>
        static void Entrar(FormLargaNueva f, int n, string texto)
        {
            Caja(f, n).Text = texto;
            // OnLeave is protected on Control, hence reflection. It raises Leave, which setting
            // Text alone does not.
            typeof(Control).GetMethod("OnLeave", Todo).Invoke(Caja(f, n), new object[] { EventArgs.Empty });
        }

        /// <summary>
        /// Same builder as the schedule tests: unlisted slots stay null.
        /// </summary>
        static string[] Registro(int largo, params (int slot, string valor)[] valores)
        {
            string[] r = new string[largo];
            foreach (var v in valores) r[v.slot] = v.valor;
            return r;
        }

        [Fact]
        public void AbrirMuestraLasCantidadesGuardadasYSusTotales()
        {
            using (var r = new Registros())
            {
                // Slot 32 holds "1", yet box 32 is asserted to show 30,000 + 500 = 30,500, not the
                // stored value.
                r.Guarda("c1FLargaN", Registro(500, (16, "30,000"), (10, "500"), (37, "4,000"), (39, "3,500"), (32, "1")));
                using (var f = Abrir(r))
                {
                    Assert.Equal("30,000", Caja(f, 16).Text);
                    Assert.Equal("30,500", Caja(f, 32).Text);
                    Assert.Equal("30,500", Caja(f, 36).Text);
                    // Box 42 is 4,000 + 3,500 = 7,500, and box 43 is box 36 less box 42: 30,500 -
                    // 7,500 = 23,000.
                    Assert.Equal("7,500", Caja(f, 42).Text);
                    Assert.Equal("23,000", Caja(f, 43).Text);
                }
            }
        }

        [Fact]
        public void LasCantidadesEntradasCambianLosTotales()
        {
            using (var r = new Registros())
            using (var f = Abrir(r))
            {
                Entrar(f, 16, "40000");
                Entrar(f, 6, "10000");
                Entrar(f, 12, "1,000");
                // Amounts typed without commas still give formatted totals. Box 32 is 40,000 +
                // 1,000, and box 6's 10,000 joins only at box 36: 41,000 + 10,000 = 51,000.
                Assert.Equal("41,000", Caja(f, 32).Text);
                Assert.Equal("51,000", Caja(f, 36).Text);
                Entrar(f, 37, "1000");
                // Box 43 is 51,000 less box 37's 1,000.
                Assert.Equal("50,000", Caja(f, 43).Text);
            }
        }

        [Fact]
        public void ElEstadoPersonalSaleDeLaCasillaMarcada()
        {
            using (var r = new Registros())
            using (var f = Abrir(r))
            {
                // A blank record leaves the status empty; the property Estadopersonalfinalano and
                // the field estadopersonalfinalano are read interchangeably.
                Assert.Equal("", f.estadopersonalfinalano);
                Casilla(f, 97).Checked = true;
                Assert.Equal("1", f.Estadopersonalfinalano);
                // Box 10 gives status "2", also checks box 9 and clears box 97, so the status
                // boxes behave as one choice.
                Casilla(f, 10).Checked = true;
                Assert.Equal("2", f.estadopersonalfinalano);
                Assert.True(Casilla(f, 9).Checked);
                Assert.False(Casilla(f, 97).Checked);
                // Box 98 gives "3" and clears boxes 9 and 10.
                Casilla(f, 98).Checked = true;
                Assert.Equal("3", f.estadopersonalfinalano);
                Assert.False(Casilla(f, 9).Checked || Casilla(f, 10).Checked);
                // Box 111 gives status "1" and turns UsarCO on; checking box 97 afterward turns
                // UsarCO off and clears 111 and 98.
                Casilla(f, 111).Checked = true;
                Assert.Equal("1", f.estadopersonalfinalano);
                Assert.True(f.UsarCO);
                Casilla(f, 97).Checked = true;
                Assert.False(f.UsarCO || Casilla(f, 111).Checked || Casilla(f, 98).Checked);
            }
        }

        [Fact]
        public void CerrarGuardaLaPlanilla()
        {
            using (var r = new Registros())
            using (var f = Abrir(r))
            {
                Casilla(f, 98).Checked = true;
                Casilla(f, 36).Checked = true;
                Entrar(f, 16, "25000");
                // Schedule O opens as a dialog on the first close attempt only; this is the second.
                typeof(FormLargaNueva).GetField("rononeceO", Todo).SetValue(f, true);
                // A close that is not cancelled writes the return under "c1FLargaN".
                Llamar(f, "FormLargaNueva_FormClosing", f, new FormClosingEventArgs(CloseReason.UserClosing, false));
                string[] guardado = r.c.BinRecordLectorI("c1FLargaN", r.Servidor);
                // Slot 16 keeps the amount as typed, "25000", while the computed slot 36 is
                // formatted. Box 98 is saved at slot 98 and box 36 at slot 136.
                Assert.Equal("25000", guardado[16]);
                Assert.Equal("25,000", guardado[36]);
                Assert.Equal("1", guardado[98]);
                Assert.Equal("1", guardado[136]);
            }
        }

        [Fact]
        public void ElResultadoDelAnejoBVuelveASuLinea()
        {
            using (var r = new Registros())
            {
                // Schedules B2 and B3: six descriptions, then the filer's six amounts, then the spouse's.
                r.Guarda("c1AnejoB3", Registro(18, (0, "CREDITO"), (6, "200")));
                r.Guarda("c1AnejoB2", Registro(18, (0, "CREDITO"), (6, "300"), (12, "50")));
                using (var f = Abrir(r))
                {
                    // Box 52 opens with B3's 200 alone. AnejoBautomat adds B2's 300, and B2's
                    // spouse amount of 50 at slot 12 is not added.
                    Assert.Equal("200", Caja(f, 52).Text);
                    Llamar(f, "AnejoBautomat", true);
                    Assert.Equal("500", Caja(f, 52).Text);
                    Entrar(f, 44, "1,000");
                    // With 1,000 in box 44, box 50 is 500: the 1,000 less box 52's 500.
                    Assert.Equal("500", Caja(f, 50).Text);
                }
            }
        }

        [Fact]
        public void LaContribucionYElReintegroSiguenALasLineas()
        {
            using (var r = new Registros())
            using (var f = Abrir(r))
            {
                Casilla(f, 98).Checked = true;
                Casilla(f, 20).Checked = true;
                Entrar(f, 16, "30000");
                // 30,000 less nothing: 1,120 + 14% of 5,000 = 1,820, reduced to 92% (income under 100,000).
                Assert.Equal("1,674", Caja(f, 44).Text);
                // Leaving box 16 with these boxes checked also checks box 331.
                Assert.True(Casilla(f, 331).Checked);
                Entrar(f, 45, "26");
                // Box 45's 26 is added: 1,674 + 26 = 1,700 in boxes 46 and 50.
                Assert.Equal("1,700", Caja(f, 46).Text);
                Assert.Equal("1,700", Caja(f, 50).Text);
                Entrar(f, 54, "3,000");
                // Box 69 is box 54 less the 1,700: 3,000 - 1,700 = 1,300.
                Assert.Equal("1,300", Caja(f, 69).Text);
                Entrar(f, 70, "100");
                Entrar(f, 72, "0");
                // Box 70's 100 comes off the 1,300, leaving 1,200 in box 73, and box 80 stays 0
                // while there is an overpayment.
                Assert.Equal("1,200", Caja(f, 73).Text);
                Assert.Equal("0", Caja(f, 80).Text);
                Entrar(f, 54, "1,000");
                Entrar(f, 79, "50");
                // Lowering box 54 to 1,000 turns it into 700 owed in box 74 (1,700 - 1,000). Box
                // 79's 50 then brings box 80 to 750.
                Assert.Equal("700", Caja(f, 74).Text);
                Assert.Equal("750", Caja(f, 80).Text);
                // Schedule X as the line-14 method leaves the regular tax at 0.
                Casilla(f, 8).Checked = true;
                Assert.Equal("0", Caja(f, 44).Text);
                Assert.True(Casilla(f, 145).Checked);
            }
        }

        [Fact]
        public void SinMetodoDeContribucionSeAvisaYEnManualNoSeSuma()
        {
            using (var r = new Registros())
            using (var f = Abrir(r))
            {
                Entrar(f, 16, "20000");
                // With no tax method checked, label184 carries a warning after the entry; checking
                // box 20 empties it.
                Assert.NotEqual("", Campo<Label>(f, "label184").Text);
                Casilla(f, 20).Checked = true;
                Assert.Equal("", Campo<Label>(f, "label184").Text);
                f.autocalcular = false;
                Entrar(f, 16, "90000");
                // With autocalcular off, leaving box 16 no longer updates box 32, which keeps the
                // earlier 20,000.
                Assert.Equal("20,000", Caja(f, 32).Text);
            }
        }

        [Fact]
        public void ElAnejoTSeCualificaPorElIngresoYElEstado()
        {
            using (var r = new Registros())
            using (var f = Abrir(r))
            {
                Casilla(f, 98).Checked = true;
                Entrar(f, 51, "10");
                Entrar(f, 10, "3,000");
                Assert.True(f.cualificaElanejoT);
                Casilla(f, 97).Checked = true;
                // Box 10 is entered again so the check runs under the new status; with the same
                // 3,000, status "1" no longer qualifies.
                Entrar(f, 10, "3,000");
                Assert.False(f.cualificaElanejoT);
            }
        }

        [Fact]
        public void LasW2DelClienteLlenanLosSalariosYLaRetencion()
        {
            using (var r = new Registros())
            {
                // Two W-2 entries of 160 slots each, every slot filled so none is null and each
                // beginning with "separador". Their numbers equal the heading's taxpayer and
                // spouse numbers.
                string[] w2 = new string[2 * 160];
                for (int i = 0; i < w2.Length; i++) w2[i] = "";
                w2[0] = "separador"; w2[1] = "123-45-6789"; w2[2] = "20,000"; w2[5] = "1,000"; w2[7] = "900"; w2[151] = "1";
                w2[160] = "separador"; w2[161] = "987-65-4321"; w2[162] = "15,000"; w2[167] = "700";
                // Written encrypted and then the flag reset, so the form reads a record that was
                // stored encrypted.
                r.c.encripta = true;
                r.Guarda("c1W2data", w2);
                r.c.encripta = false;
                using (var f = Abrir(r))
                {
                    Casilla(f, 97).Checked = true;
                    Llamar(f, "prosesaw2controlremotp", true);
                    // Box 16 is 20,000 plus the 1,000 at slot 5. Box 6 takes the spouse's 15,000,
                    // and box 54 sums withholding: 900 + 700 = 1,600.
                    Assert.Equal("21,000", Caja(f, 16).Text);
                    Assert.Equal("15,000", Caja(f, 6).Text);
                    Assert.Equal("1,600", Caja(f, 54).Text);
                    Casilla(f, 98).Checked = true;
                    Llamar(f, "prosesaw2controlremotp", true);
                    // Under status "3" the spouse's W-2 is left out: box 6 is emptied and only 900
                    // remains in box 54.
                    Assert.Equal("", Caja(f, 6).Text);
                    Assert.Equal("900", Caja(f, 54).Text);
                }
            }
        }

        [Fact]
        public void CargaRecuperaLasCasillasYLasBanderasGuardadas()
        {
            using (var r = new Registros())
            {
                // Flags are stored as "1" or "0": slot 97 checks box 97, slot 136 checks box 36,
                // and slot 111's "0" leaves box 111 off.
                r.Guarda("c1FLargaN", Registro(500, (97, "1"), (136, "1"), (161, "1"), (111, "0")));
                using (var f = Abrir(r))
                {
                    f.carga();
                    Assert.True(Casilla(f, 97).Checked);
                    Assert.True(Casilla(f, 36).Checked);
                    Assert.Equal("1", f.estadopersonalfinalano);
                    Assert.True(Campo<bool>(f, "permiteNeteoPrimeros3AnosLC"));
                }
            }
        }

        [Fact]
        public void LosAnejosSilenciososLlevanLasLineasDeSusDialogos()
        {
            using (var r = new Registros())
            {
                // Schedule H: the contributor's entry (74 "1") and the spouse's (74 "2"), line 12 at 117.
                string[] h = new string[342];
                for (int i = 0; i < h.Length; i++) h[i] = "";
                h[0] = h[171] = "separador"; h[77] = h[248] = "1";
                h[150] = "RETIRO"; h[74] = "1"; h[117] = "5,000";
                h[321] = "FEDERAL"; h[245] = "2"; h[288] = "2,000";
                r.Guarda("c1AnejoHdatos", h);
                // Schedule F: contributor, spouse, both by line; line 3 qualified plans, 4 hurricane, 5-7 miscellaneous.
                r.Guarda("c1Anejo_F", "", "", "", "", "", "", "3,000", "700", "", "400", "100", "", "5,000", "1,000", "", "800", "0", "");
                using (var f = Abrir(r))
                {
                    f.carga();
                    Casilla(f, 97).Checked = true;
                    Entrar(f, 16, "20,000");
                    Entrar(f, 6, "40,000");
                    // The exempt property value is schedule O's other income: 1% of 40,000.
                    Llamar(f, "anejoOautomatico", false);
                    Assert.Equal("400", Caja(f, 49).Text);

                    Llamar(f, "anejoHautomatico", true);
                    // Each filer's line-12 amount reaches its own array at index 22, stored
                    // without a comma.
                    Assert.Equal("5000", Campo<string[]>(f, "singresoscontryparaTrabajo")[22]);
                    Assert.Equal("2000", Campo<string[]>(f, "singresosconyuParacredit")[22]);

                    Llamar(f, "anejoFautomatico", true);
                    // From Schedule F, box 55 gets 3,000 + 700 and box 283 gets 400 + 100.
                    Assert.Equal("3,700", Caja(f, 55).Text);
                    Assert.Equal("500", Caja(f, 283).Text);
                    Assert.Equal("5,200", Caja(f, 21).Text);
                }
            }
        }

        [Fact]
        public void AlCerrarSinLasAportacionesNoAceptadasElReintegroSeRecalcula()
        {
            using (var r = new Registros())
            using (var f = Abrir(r))
            using (var reloj = new Timer { Interval = 50 })
            {
                Casilla(f, 98).Checked = true;
                Casilla(f, 20).Checked = true;
                Entrar(f, 16, "30000");
                Entrar(f, 54, "3,000");
                Entrar(f, 70, "100");
                // Box 71 is filled without leaving it, so no Leave handler runs for it before the
                // close.
                Caja(f, 71).Text = "50";
                // Each confirmation box is answered No.
                reloj.Tick += (s, e) =>
                {
                    foreach (Form abierta in Application.OpenForms)
                        if (abierta != f) { abierta.DialogResult = DialogResult.No; return; }
                };
                reloj.Start();
                typeof(FormLargaNueva).GetField("rononeceO", Todo).SetValue(f, true);
                Llamar(f, "FormLargaNueva_FormClosing", f, new FormClosingEventArgs(CloseReason.UserClosing, false));
                string[] guardado = r.c.BinRecordLectorI("c1FLargaN", r.Servidor);
                Assert.Equal("", guardado[70] + guardado[71]);
                // With both contributions dropped the refund is recomputed: 3,000 - 1,674 = 1,326,
                // the same tax as in the earlier 30,000 case.
                Assert.Equal("1,326", guardado[73]);
            }
        }

        /// <summary>
        /// Runs anejoJautomatico(false), as the schedule J link does; while its dialog is shown a timer
        /// does what the user would with it, then closes it.
        /// </summary>
        static void ConElAnejoJ(FormLargaNueva f, Action<anejoJ> accion)
        {
            using (var reloj = new Timer { Interval = 50 })
            {
                reloj.Tick += (s, e) =>
                {
                    foreach (Form abierta in Application.OpenForms)
                    {
                        if (!(abierta is anejoJ)) continue;
                        // The timer stops before the action, so later ticks cannot run it a second
                        // time on the same dialog.
                        reloj.Stop();
                        accion((anejoJ)abierta);
                        abierta.Close();
                        return;
                    }
                };
                reloj.Start();
                // The call returns only after the dialog closes, so the timer must already be
                // running when it is made.
                Llamar(f, "anejoJautomatico", false);
            }
        }

        static TextBox CajaJ(anejoJ j, int n)
        {
            // Same lookup as Caja, on anejoJ's designer fields.
            return (TextBox)typeof(anejoJ).GetField("textBox" + n, Todo).GetValue(j);
        }

        [Fact]
        public void ElAnejoJGuardaSusCantidadesYLlegaALaPlanillaYAlXml()
        {
            using (var r = new Registros())
            using (var f = Abrir(r))
            {
                ConElAnejoJ(f, j => { CajaJ(j, 41).Text = "100+200"; CajaJ(j, 43).Text = "50"; });
                // The typed "100+200" is evaluated to 300, so both deduction totals are 300 + 50 =
                // 350.
                Assert.Equal("350", Campo<string>(f, "DeducionesJ"));
                Assert.Equal("350", Campo<string>(f, "DeducionesJT"));

                string d41 = null, d43 = null;
                ConElAnejoJ(f, j => { d41 = CajaJ(j, 41).Text; d43 = CajaJ(j, 43).Text; });
                // Opening the dialog again shows the stored values, with the sum already resolved.
                Assert.Equal("300", d41);
                Assert.Equal("50", d43);

                Casilla(f, 98).Checked = true;
                typeof(FormLargaNueva).GetField("rononeceO", Todo).SetValue(f, true);
                Llamar(f, "FormLargaNueva_FormClosing", f, new FormClosingEventArgs(CloseReason.UserClosing, false));
                // Closing with status "3" saves the 350 at slot 238 of the return.
                Assert.Equal("350", r.c.BinRecordLectorI("c1FLargaN", r.Servidor)[238]);

                string[] h = Encabezado();
                // The address parts go into the heading passed to the XML writer.
                h[4] = "CALLE 1"; h[76] = "SAN JUAN"; h[74] = "PR"; h[6] = "00901";
                // Relative paths used while writing or validating then resolve against the test
                // output folder.
                Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory;
                string xml = System.IO.Path.Combine(r.Servidor, "xlm123456789.xml");
                var x = new Garmebex.ClassXLMLARGA { Servidor = r.Servidor };
                // listaqerrores is the assertion message, so a failed write or validation shows
                // the collected errors.
                Assert.True(x.Guarda_FormaLargaxlm(xml, "c1", h), x.listaqerrores);
                Assert.True(x.Valida_FormaLargaxlm(xml), x.listaqerrores);
                string texto = System.IO.File.ReadAllText(xml);
                // The 350 from the schedule J dialog reaches both totals in the XML.
                Assert.Contains("<Stm26_Reg_Total>350</Stm26_Reg_Total>", texto);
                Assert.Contains("<Stm26_ABT_Total>350</Stm26_ABT_Total>", texto);
            }
        }
    }
}
