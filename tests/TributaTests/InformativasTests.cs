/*
 * Exercises the informative-slip forms 4806A, 4806B, 4806 SP and 4807C in two ways. In the silent
 * way, a form is built with Clientid, Servidor and estadopersonalfinalano, then carga and
 * sumaparaexpo are called in that order before its flags and totals are read. In the dialog way,
 * the form is shown, its text boxes are filled by control name, and closing it stores the slips
 * for a later reload. Records are flat arrays in which each slip starts with the "separador"
 * marker.
 */
using System.Windows.Forms;
using automlib;
using Xunit;

namespace TributaTests
{
    /// <summary>The informative-return screens: the flags and totals FormLargaNueva reads, and their records.</summary>
    public class InformativasTests
    {
        /// <summary>
        /// The marker that starts each slip in a saved record. The field comments in each test list
        /// what follows it.
        /// </summary>
        private const string S = "separador";

        [Fact]
        public void Form4806A_SilentPathGivesHay480aAndUsaFInicio()
        {
            using (var r = new Registros())
            {
                var f = new Form4806A { Clientid = "c1", Servidor = r.Servidor, estadopersonalfinalano = "2" };
                f.carga();
                f.sumaparaexpo();
                // With no F4806A record saved yet, both flags stay false.
                Assert.False(f.hay480a);
                Assert.False(f.UsaFInicio);

                // payer, number, spouse, services, interest, dividends, other payments
                r.Guarda("c1F4806A", S, "OFICINA", "66-1", "0", "2,500", "", "", "");
                // A fresh form is built after each save, so the flags come from the new record
                // alone.
                f = new Form4806A { Clientid = "c1", Servidor = r.Servidor, estadopersonalfinalano = "2" };
                f.carga();
                f.sumaparaexpo();
                Assert.True(f.hay480a);
                Assert.False(f.UsaFInicio);

                // A second slip carrying only interest of 75 turns UsaFInicio on. The
                // services-only slip before it did not.
                r.Guarda("c1F4806A", S, "OFICINA", "66-1", "0", "2,500", "", "", "", S, "BANCO", "66-2", "0", "", "75", "", "");
                f = new Form4806A { Clientid = "c1", Servidor = r.Servidor, estadopersonalfinalano = "2" };
                f.carga();
                f.sumaparaexpo();
                Assert.True(f.UsaFInicio);
            }
        }

        [Fact]
        public void Form4806BAndSp_SilentPathGivesHay480bAndUsaFInicio()
        {
            using (var r = new Registros())
            {
                r.Guarda("c1F4806B", S, "CORP", "66-1", "0", "", "", "1,200", "");
                var b = new Form4806B { Clientid = "c1", Servidor = r.Servidor, estadopersonalfinalano = "2" };
                b.carga();
                b.sumaparaexpo();
                // On 4806B, other payments of 1,200 alone set both hay480b and UsaFInicio.
                Assert.True(b.hay480b);
                Assert.True(b.UsaFInicio);

                // payer, number, spouse, services, other payments
                r.Guarda("c1F4806SP", S, "CLIENTE", "66-3", "0", "8,000", "");
                var sp = new Form4806Sp { Clientid = "c1", Servidor = r.Servidor, estadopersonalfinalano = "2" };
                sp.carga();
                sp.sumaparaexpo();
                // The SP form reports through hay480b as well. Services of 8,000 set it without
                // setting UsaFInicio.
                Assert.True(sp.hay480b);
                Assert.False(sp.UsaFInicio);
            }
        }

        [Fact]
        public void Form4807C_SilentPathGivesPensionValuesAndScheduleFlags()
        {
            using (var r = new Registros())
            {
                // payer, number, spouse, pension, lump sum, other distributions, government contributions
                r.Guarda("c1F4807C", S, "SISTEMA RETIRO", "66-1", "0", "12,000", "", "", "500",
                    S, "PLAN PRIVADO", "66-2", "1", "3,000", "10,000", "", "");
                var f = new Form4807C { Clientid = "c1", Servidor = r.Servidor, estadopersonalfinalano = "1" };
                // checkBox180 is ticked before carga. Under status "1" the second slip, whose
                // spouse field is "1", counts as the spouse's.
                f.checkBox180.Checked = true;
                f.carga();
                f.sumaparaexpo();
                Assert.True(f.inf487creoHAnual);
                Assert.Equal(12000, f.ingrescreditopensionadosInform);
                // Only the pension column feeds the credit, so the spouse's 10,000 lump sum is
                // left out and 3000 remains.
                Assert.Equal(3000, f.ingrescreditopensionadosInformconyu);
                Assert.Equal("500", f.AportacionesSistemasgubernamentalesPensionesORretiro7);
                // Government contributions come back as text, and the spouse's empty field becomes
                // "0".
                Assert.Equal("0", f.AportacionesSistemasgubernamentalesPensionesORretiro7C);
                Assert.True(f.NecesitaanejoDDDD);
                Assert.False(f.nesesitaf);

                // Another status drops the spouse's slip; no residence box gives no pension credit.
                f = new Form4807C { Clientid = "c1", Servidor = r.Servidor, estadopersonalfinalano = "2" };
                f.carga();
                f.sumaparaexpo();
                Assert.True(f.inf487creoHAnual);
                Assert.Equal(0, f.ingrescreditopensionadosInform);
                Assert.Equal(0, f.ingrescreditopensionadosInformconyu);
                Assert.False(f.NecesitaanejoDDDD);
            }
        }

        [Fact]
        public void Form4807C_SlipsTypedInTheDialogSurviveSaveAndReload()
        {
            using (var r = new Registros())
            {
                var f = new Form4807C { Clientid = "c1", Servidor = r.Servidor, estadopersonalfinalano = "1" };
                f.Show();
                Escribe(f, "textBox1", "SISTEMA RETIRO");
                Escribe(f, "textBox3", "1,500");
                ((Button)f.Controls.Find("button3", true)[0]).PerformClick();
                ((CheckBox)f.Controls.Find("checkBox1", true)[0]).Checked = true;
                Escribe(f, "textBox5", "200");
                Escribe(f, "textBox6", "350");
                // Closing stores the slips. The reload below reads 1,500 as the taxpayer's pension
                // credit and 350 as the spouse's government contributions.
                f.Close();

                var g = new Form4807C { Clientid = "c1", Servidor = r.Servidor, estadopersonalfinalano = "1" };
                // checkBox181 is ticked instead of checkBox180, and nesesitaf comes out true.
                g.checkBox181.Checked = true;
                g.carga();
                g.sumaparaexpo();
                Assert.Equal(1500, g.ingrescreditopensionadosInform);
                Assert.Equal(0, g.ingrescreditopensionadosInformconyu);
                Assert.Equal("350", g.AportacionesSistemasgubernamentalesPensionesORretiro7C);
                Assert.True(g.nesesitaf);

                // A filed return (EfileConfirmado 2) is read-only and not saved again.
                var h = new Form4807C { Clientid = "c1", Servidor = r.Servidor, estadopersonalfinalano = "1", EfileConfirmado = 2 };
                h.Show();
                Escribe(h, "textBox3", "9,999");
                h.Close();
                // Field 4 is the pension amount (separator, payer, number, spouse, pension). It
                // still holds "1,500", so the 9,999 typed into the filed form was not saved.
                Assert.Equal("1,500", r.c.BinRecordLectorI("c1F4807C", r.Servidor)[4]);
            }
        }

        private static void Escribe(Form f, string caja, string texto)
        {
            // Find searches nested containers because searchAllChildren is true, and the first
            // match is used. An unknown name gives an empty array, and [0] throws.
            f.Controls.Find(caja, true)[0].Text = texto;
        }
    }
}
