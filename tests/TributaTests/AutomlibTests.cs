using System.IO;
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
                r.Guarda("c1FLargaN", null, "1,200", "", "JUAN", null);
                string[] leido = r.c.BinRecordLectorI("c1FLargaN", r.Servidor);
                Assert.Equal(new[] { "", "1,200", "", "JUAN", "" }, leido);
                Assert.Null(r.c.BinRecordLectorI("c2FLargaN", r.Servidor));
            }
        }
    }
}
