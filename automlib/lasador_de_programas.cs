using System;
using System.Diagnostics;

namespace automlib
{
    /// <summary>
    /// Starts a program with its arguments, or opens a file with the program the system gives it.
    /// Launch returns false when that cannot be done.
    /// </summary>
    public class lasador_de_programas
    {
        private readonly ProcessStartInfo inicio;

        /// <summary>Opens archivo with the program the system associates with it.</summary>
        public lasador_de_programas(string archivo)
        {
            inicio = new ProcessStartInfo(archivo) { UseShellExecute = true };
        }

        /// <summary>
        /// Starts programa (found on the PATH) with argumentos; directorio "" keeps the current
        /// folder. ventana false starts it without a window.
        /// </summary>
        public lasador_de_programas(string programa, string argumentos, bool ventana, string directorio)
        {
            inicio = new ProcessStartInfo(programa, argumentos) { UseShellExecute = false, CreateNoWindow = !ventana };
            if (!string.IsNullOrEmpty(directorio)) inicio.WorkingDirectory = directorio;
        }

        public bool Launch()
        {
            try
            {
                return Process.Start(inicio) != null;
            }
            catch (Exception ex)
            {
                new Cautom().trampa(1, "lasador_de_programas " + inicio.FileName + ": " + ex.Message);
                return false;
            }
        }
    }
}
