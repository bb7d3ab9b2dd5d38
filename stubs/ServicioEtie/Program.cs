// STAND-IN, NOT THE REAL FILING SERVICE: starts Servicio (see Servicio.cs) on 127.0.0.1.
using System;
using System.Threading;

namespace ServicioEtie
{
    /// <summary>
    /// mono ServicioEtie.exe [--puerto 8787] [--proveedor ID] [--clave CLAVE] [--certificado C]
    /// [--version-forma 2021] [--ano 2021] [--pin SSN:PIN ...]; runs until stopped.
    /// </summary>
    public static class Program
    {
        public static void Main(string[] args)
        {
            Servicio s = new Servicio();
            int puerto = 8787;
            for (int i = 0; i + 1 < args.Length; i += 2)
            {
                string v = args[i + 1];
                switch (args[i])
                {
                    case "--puerto": puerto = int.Parse(v); break;
                    case "--proveedor": s.VendorId = v; break;
                    case "--clave": s.VendorPassword = v; break;
                    case "--certificado": s.Certificado = v; break;
                    case "--version-forma": s.FormVersion = v; break;
                    case "--ano": s.Ano = v; break;
                    case "--pin": s.AgregaPin(v.Split(':')[0].Replace("-", ""), v.Split(':')[1]); break;
                    default: Console.Error.WriteLine("Opcion desconocida: " + args[i]); return;
                }
            }
            s.Iniciar(puerto);
            Console.WriteLine("ServicioEtie (stand-in) en http://127.0.0.1:" + puerto + "/");
            Thread.Sleep(Timeout.Infinite);
        }
    }
}
