using System;
using System.IO;
using automlib;
using Xunit;

// Windows Forms under Mono is not safe to drive from several test threads at once.
[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace TributaTests
{
    /// <summary>A data folder of its own for each test, given as Servidor to every record call.</summary>
    public sealed class Registros : IDisposable
    {
        public readonly string Servidor = Path.Combine(Path.GetTempPath(), "tributa-" + Guid.NewGuid().ToString("N"));
        public readonly Cautom c = new Cautom();

        public void Guarda(string clave, params string[] datos)
        {
            c.GuardadatabinI(datos, clave, Servidor);
        }

        public void Dispose()
        {
            if (Directory.Exists(Servidor)) Directory.Delete(Servidor, true);
        }
    }
}
