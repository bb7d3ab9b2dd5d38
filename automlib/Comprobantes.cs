using System;
using System.Collections.Generic;
using System.Windows.Forms;

namespace automlib
{
    /// <summary>
    /// The slips (comprobantes) of one informative-return screen (Form4806A to Form1098): one entry
    /// per document, shown one at a time in the screen's boxes, with previous, next, new and
    /// delete buttons. Field 0 is the payer's name, 1 its employer number, 2 the "spouse's slip"
    /// check box, and the amount lines follow. The slips are kept in the client's record as a
    /// multi-entry record: each entry starts with Clasedata.DSP and its fields follow in that
    /// order; a check box is stored as "1" or "0"; slips left blank are not saved.
    /// </summary>
    internal class Comprobantes
    {
        private const int Conyuge = 2;
        private readonly Cautom c = new Cautom();
        private readonly Clasedata dt = new Clasedata();
        private readonly Control[] campos;
        private readonly Label[] etiquetas;
        private readonly Label posicion;
        private readonly Button nuevo;
        private readonly Button borra;
        private readonly List<string[]> lista = new List<string[]>();
        private int actual;
        private bool sololectura;

        /// <summary>Runs after another slip is shown or a box is left (the screen's totals).</summary>
        public Action alCambiar;

        /// <summary>Status "1": the spouse's slips count; otherwise only the contributor's.</summary>
        public bool Casados { get; set; }

        public Comprobantes(Control[] campos, Label[] etiquetas, Label posicion, Button anterior, Button siguiente, Button nuevo, Button borra)
        {
            this.campos = campos;
            this.etiquetas = etiquetas;
            this.posicion = posicion;
            this.nuevo = nuevo;
            this.borra = borra;
            anterior.Click += delegate { recoge(); muestra(actual - 1); };
            siguiente.Click += delegate { recoge(); muestra(actual + 1); };
            nuevo.Click += delegate { recoge(); lista.Add(new string[campos.Length]); muestra(lista.Count - 1); };
            borra.Click += delegate
            {
                lista.RemoveAt(actual);
                if (lista.Count == 0) lista.Add(new string[campos.Length]);
                muestra(actual);
            };
            foreach (Control campo in campos)
            {
                campo.Leave += delegate { recoge(); if (alCambiar != null) alCambiar(); };
            }
            lista.Add(new string[campos.Length]);
            muestra(0);
        }

        /// <summary>
        /// A return already filed (EfileConfirmado 2) is shown read-only and its slips are not
        /// saved again.
        /// </summary>
        public bool SoloLectura
        {
            get { return sololectura; }
            set
            {
                sololectura = value;
                foreach (Control campo in campos)
                {
                    if (campo is TextBox) ((TextBox)campo).ReadOnly = value;
                    else campo.Enabled = !value;
                }
                nuevo.Enabled = !value;
                borra.Enabled = !value;
            }
        }

        /// <summary>Loads the slips saved under clave and shows the first.</summary>
        public void carga(string clave, string servidor)
        {
            lista.Clear();
            string[] datos = c.BinRecordLectorI(clave, servidor);
            if (datos != null)
            {
                for (int i = 0; i < datos.Length; i++)
                {
                    if (datos[i] != dt.DSP) continue;
                    string[] slip = new string[campos.Length];
                    for (int k = 0; k < campos.Length; k++)
                    {
                        slip[k] = i + 1 + k < datos.Length ? datos[i + 1 + k] : "";
                    }
                    lista.Add(slip);
                    i += campos.Length;
                }
            }
            if (lista.Count == 0) lista.Add(new string[campos.Length]);
            muestra(0);
        }

        /// <summary>Saves the slips that are not blank under clave (nothing while SoloLectura).</summary>
        public void guarda(string clave, string servidor)
        {
            if (sololectura) return;
            recoge();
            List<string> datos = new List<string>();
            foreach (string[] slip in lista)
            {
                if (enblanco(slip)) continue;
                datos.Add(dt.DSP);
                datos.AddRange(slip);
            }
            c.GuardadatabinI(datos.ToArray(), clave, servidor);
        }

        /// <summary>Copies the boxes into the slip on screen.</summary>
        public void recoge()
        {
            string[] slip = lista[actual];
            for (int k = 0; k < campos.Length; k++)
            {
                CheckBox marca = campos[k] as CheckBox;
                slip[k] = marca != null ? (marca.Checked ? "1" : "0") : campos[k].Text;
            }
        }

        private void muestra(int i)
        {
            actual = Math.Max(0, Math.Min(i, lista.Count - 1));
            string[] slip = lista[actual];
            for (int k = 0; k < campos.Length; k++)
            {
                CheckBox marca = campos[k] as CheckBox;
                if (marca != null) marca.Checked = slip[k] == "1";
                else campos[k].Text = slip[k] ?? "";
            }
            posicion.Text = "COMPROBANTE " + (actual + 1) + " DE " + lista.Count;
            if (alCambiar != null) alCambiar();
        }

        private static bool enblanco(string[] slip)
        {
            foreach (string v in slip)
            {
                if (!string.IsNullOrWhiteSpace(v) && v != "0") return false;
            }
            return true;
        }

        /// <summary>The slips that count: not blank, and the spouse's only for status "1".</summary>
        public List<string[]> Contados
        {
            get
            {
                List<string[]> salida = new List<string[]>();
                foreach (string[] slip in lista)
                {
                    if (enblanco(slip) || (slip[Conyuge] == "1" && !Casados)) continue;
                    salida.Add(slip);
                }
                return salida;
            }
        }

        /// <summary>Total of one amount line over the contributor's (or the spouse's) slips.</summary>
        public long suma(int campo, bool delconyuge)
        {
            long total = 0;
            foreach (string[] slip in Contados)
            {
                if ((slip[Conyuge] == "1") == delconyuge) total += c.tranformacadealong(slip[campo]);
            }
            return total;
        }

        /// <summary>Total of one amount line over every slip that counts.</summary>
        public long suma(int campo)
        {
            return suma(campo, false) + suma(campo, true);
        }

        /// <summary>One line per amount box: its name and its totals, the spouse's for status "1".</summary>
        public string totales()
        {
            string texto = "TOTALES (" + Contados.Count + " COMPROBANTES)";
            for (int k = Conyuge + 1; k < campos.Length; k++)
            {
                if (!(campos[k] is TextBox) || etiquetas[k] == null) continue;
                texto += "\n" + etiquetas[k].Text + ": " + c.FormatNumeroComayCent(suma(k, false).ToString(), 12);
                if (Casados) texto += "   CONYUGE: " + c.FormatNumeroComayCent(suma(k, true).ToString(), 12);
            }
            return texto;
        }

        /// <summary>The contributor's name from the header, and the spouse's when Casados.</summary>
        public string nombres(string[] heading)
        {
            if (heading == null || heading.Length < 60) return "";
            string texto = "CONTRIBUYENTE: " + nombre(heading[24], heading[23], heading[22], heading[29]);
            if (Casados) texto += "     CONYUGE: " + nombre(heading[43], heading[59], heading[44], heading[45]);
            return texto;
        }

        private static string nombre(params string[] partes)
        {
            return string.Join(" ", Array.FindAll(partes, p => !string.IsNullOrWhiteSpace(p)));
        }
    }
}
