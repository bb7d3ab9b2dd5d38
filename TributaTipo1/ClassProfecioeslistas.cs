/*
 * Holds a fixed set of uppercase profession names, built by the constructor and exposed as a
 * public array that callers read directly.
 */
namespace TributaTipo1
{
    /// <summary>
    /// The list of professions FormLargaNueva offers for the contributor's and the spouse's
    /// occupation (comboBox1 and comboBox2).
    /// </summary>
    public class ClassProfecioeslistas
    {
        /// <summary>
        /// Public and writable, so a caller can change entries; each new instance gets its own
        /// array from the constructor.
        /// </summary>
        public string[] Profecion;

        public ClassProfecioeslistas()
        {
            // Entries run mostly in alphabetical order, with OTRO placed last.
            Profecion = new string[]
            {
                "ABOGADO", "ADMINISTRADOR", "AGRICULTOR", "AGRIMENSOR", "AMA DE CASA", "ARQUITECTO",
                "ARTISTA", "AUDITOR", "BIBLIOTECARIO", "BOMBERO", "CAJERO", "CARPINTERO", "CHOFER",
                "CIENTIFICO", "COCINERO", "COMERCIANTE", "CONSTRUCTOR", "CONSULTOR", "CONTABLE",
                "CONTADOR", "DENTISTA", "DESEMPLEADO", "DISEÑADOR", "ECONOMISTA", "EDUCADOR",
                "EJECUTIVO", "ELECTRICISTA", "EMPLEADO PUBLICO", "EMPLEADO PRIVADO", "ENFERMERO",
                "ESTUDIANTE", "FARMACEUTICO", "GERENTE", "INGENIERO", "JUBILADO", "MAESTRO",
                "MECANICO", "MEDICO", "MILITAR", "OFICINISTA", "OPERADOR", "PENSIONADO",
                "PERIODISTA", "PINTOR", "PLOMERO", "POLICIA", "PROFESOR", "PROGRAMADOR",
                "PSICOLOGO", "RETIRADO", "SECRETARIO", "SUPERVISOR", "TECNICO", "TRABAJADOR SOCIAL",
                "VENDEDOR", "VETERINARIO", "OTRO"
            };
        }
    }
}
