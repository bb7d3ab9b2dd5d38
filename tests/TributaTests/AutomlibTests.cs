/*
 * Tests the automlib helpers the forms depend on. The binary record store is written through a
 * Registros and read back by key and directory, including with encryption on. Cautom's amount
 * parsing and screen formatting are checked, as are Classfechas1's date conversion and date-range
 * checks. The assertions double as examples of the accepted input formats.
 */
using System.IO;
using System.Linq;
using automlib;
using Xunit;

namespace TributaTests
{
    public class AutomlibTests
    {
        [Fact]
        public void RecordKeepsLengthAndEmptySlots()
        {
            using (var r = new Registros())
            {
                // Null slots are stored and read back as "", and the record keeps all five slots.
                r.Guarda("c1FLargaN", null, "1,200", "", "JUAN", null);
                string[] leido = r.c.BinRecordLectorI("c1FLargaN", r.Servidor);
                Assert.Equal(new[] { "", "1,200", "", "JUAN", "" }, leido);
                // A key never written reads as null, not as an empty array.
                Assert.Null(r.c.BinRecordLectorI("c2FLargaN", r.Servidor));
                // A null buffer leaves the stored record as it was.
                r.c.GuardadatabinI(null, "c1FLargaN", r.Servidor);
                Assert.Equal(leido, r.c.BinRecordLectorI("c1FLargaN", r.Servidor));
            }
        }

        [Fact]
        public void EncryptedRecordReadsWithFlagOff()
        {
            using (var r = new Registros())
            {
                // With encripta set, the .dat file in Servidor holds none of the plain text. Even
                // so, a new Cautom whose flag this test never sets reads the values back.
                r.c.encripta = true;
                r.Guarda("c1W2data", "separador", null, "JUAN DEL PUEBLO", "25,000");
                Assert.DoesNotContain("JUAN", File.ReadAllText(Path.Combine(r.Servidor, "c1W2data.dat")));
                Assert.Equal(new[] { "separador", "", "JUAN DEL PUEBLO", "25,000" }, new Cautom().BinRecordLectorI("c1W2data", r.Servidor));
            }
        }

        [Fact]
        public void AmountsParseAndFormat()
        {
            var c = new Cautom();
            // Empty, null and text with letters all parse to 0 instead of throwing; commas and a
            // leading minus are accepted.
            Assert.Equal(new long[] { 0, 0, 0, 1200, -40 }, new[] { "", null, "12ab", "1,200", "-40" }.Select(c.tranformacadealong));
            Assert.Equal(1200.5, c.tranformacadeadouble("1,200.50"));
            Assert.Equal(0, c.tranformacadeainte("junk"));
            // The screen format is read back to the same amount.
            foreach (string s in new[] { "1200", "-40", "1234567", "123456789", "0" })
            {
                // Formatting then parsing returns each amount unchanged, nine digits included.
                Assert.Equal(long.Parse(s), c.tranformacadealong(c.FormatNumeroComayCent(s, 8)));
            }
            Assert.Equal("1,200", c.FormatNumeroComayCent("1200", 8));
            // A fraction is shown with two decimals: 1200.5 becomes 1,200.50.
            Assert.Equal("1,200.50", c.FormatNumeroComayCent("1200.5", 8));
            // Formatint2 turns amounts into whole numbers but leaves account numbers, names and PINs alone.
            Assert.Equal("0", c.Formatint2(""));
            Assert.Equal("1200", c.Formatint2("1,200"));
            // Values with leading zeros, letters or hyphens pass through untouched; only plain
            // comma amounts are reduced.
            foreach (string s in new[] { "000123456789", "MARIA DEL RIO", "01234", "787-555-1234" })
            {
                Assert.Equal(s, c.Formatint2(s));
            }
        }

        [Fact]
        public void DatesConvert()
        {
            var fc = new Classfechas1();
            // In these cases a two-digit year above the given year's last two digits lands in the
            // 1900s (98 with 2021). Otherwise it lands in the 2000s (21 with 2021, 35 with 2040).
            // One-digit day and month are accepted.
            Assert.Equal("1998-06-15", fc.fConviertedd_mm_YYaCCYY_MM_DDE("15-06-98", "2021"));
            Assert.Equal("2021-06-15", fc.fConviertedd_mm_YYaCCYY_MM_DDE("15-06-21", "2021"));
            Assert.Equal("2035-01-01", fc.fConviertedd_mm_YYaCCYY_MM_DDE("1-1-35", "2040"));
            Assert.Equal("1998-06-15", fc.fConviertedd_mm_YYaCCYY_MM_DDE("15/06/1998", "2021"));
            // An impossible date (31 February) and an input with no digits both give "".
            Assert.Equal("", fc.fConviertedd_mm_YYaCCYY_MM_DDE("31-02-21", "2021"));
            Assert.Equal("", fc.fConviertedd_mm_YYaCCYY_MM_DDE("--", "2021"));
            // Dates are month/day/year with or without leading zeros, and the end date itself
            // counts as inside.
            Assert.True(fc.Enrangoactivo("04/15/2022", "4/15/2023", "1/5/2023"));
            Assert.True(fc.Enrangoactivo("04/15/2022", "4/15/2023", "04/15/2023"));
            Assert.False(fc.Enrangoactivo("04/15/2022", "4/15/2023", "4/16/2023"));
            // Day-first input is not read as 15 January, so it falls outside.
            Assert.False(fc.Enrangoactivo("04/15/2022", "4/15/2023", "15/01/2023"));
        }
    }
}
