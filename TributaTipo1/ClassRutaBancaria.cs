namespace TributaTipo1
{
    /// <summary>
    /// The bank routing-number check behind FormLargaNueva's field rutaBancaria (textBox83, the
    /// refund's direct deposit): a routing (ABA) number has nine digits whose sum weighted
    /// 3, 7, 1, 3, 7, 1, 3, 7, 1 is a multiple of 10.
    /// </summary>
    public class ClassRutaBancaria
    {
        /// <summary>
        /// The typed number without spaces or dashes when it is a valid routing number; "" when
        /// it is not, so the caller's box is emptied.
        /// </summary>
        public string numeroruta(string numero)
        {
            string digitos = (numero ?? "").Replace(" ", "").Replace("-", "");
            if (digitos.Length != 9) return "";
            int[] peso = { 3, 7, 1 };
            int suma = 0;
            for (int i = 0; i < 9; i++)
            {
                if (digitos[i] < '0' || digitos[i] > '9') return "";
                suma += (digitos[i] - '0') * peso[i % 3];
            }
            return suma % 10 == 0 ? digitos : "";
        }
    }
}
