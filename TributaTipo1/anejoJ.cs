using System;
using System.Collections.Generic;
using System.Windows.Forms;
using automlib;

namespace TributaTipo1
{
    /// <summary>
    /// Schedule J ("ANEJO J"). FormLargaNueva (anejoJautomatico) opens it as a dialog with the client's
    /// id, data folder and e-filing status, then totals its deductions. The amounts are boxes 41,
    /// 43 and 47, the boxes that add up a sum typed into them; the screen has a single amount
    /// column, so each amount feeds both the regular column and the alternate basic tax (ABT)
    /// column. Everything is kept in the one record Clientid + "1" + AnejoJ that deducionesanejo
    /// and the long-form writer's Statement26 read: first boxes 42, 45, 46, 48, 49 and the yes/no
    /// pair, then one DSP entry per amount typed (+1 the box's line number as its description,
    /// +2 regular, +3 ABT, +4 record number "1"). It saves on closing, unless the return is
    /// already e-filed (EfileConfirmado other than 0).
    /// </summary>
    public partial class anejoJ : Form
    {
        automlib.Cautom c = new automlib.Cautom();
        Clasedata dt = new Clasedata();

        public string Clientid = "";
        public string Servidor = "";
        public int EfileConfirmado;

        private Control[] otras;
        private TextBox[] cantidades;

        public anejoJ()
        {
            InitializeComponent();
            otras = new Control[] { textBox42, textBox45, textBox46, textBox48, textBox49, checkBox1, checkBox2 };
            cantidades = new TextBox[] { textBox41, textBox43, textBox47 };
        }

        private void anejoJ_Load(object sender, EventArgs e)
        {
            carga();
        }

        /// <summary>Puts the saved boxes back; each amount is found by its line number.</summary>
        public void carga()
        {
            try
            {
                string[] registro = c.BinRecordLectorI(Clientid + "1" + dt.AnejoJ, Servidor);
                if (registro == null) return;
                Anejoscomun.pon(otras, registro);
                for (int i = otras.Length; i + 2 < registro.Length; i++)
                {
                    if (registro[i] != dt.DSP) continue;
                    foreach (TextBox caja in cantidades)
                    {
                        if (caja.Name == "textBox" + registro[i + 1]) caja.Text = registro[i + 2];
                    }
                }
            }
            catch (Exception ex)
            {
                c.trampa(1, ex.Message);
            }
        }

        /// <summary>Saves the boxes and one entry per amount typed; nothing once the return is e-filed.</summary>
        public void guarda()
        {
            if (EfileConfirmado != 0) return;
            try
            {
                List<string> registro = new List<string>(Anejoscomun.toma(otras));
                foreach (TextBox caja in cantidades)
                {
                    if (caja.Text.Trim() == "") continue;
                    registro.AddRange(new string[] { dt.DSP, caja.Name.Substring("textBox".Length), caja.Text, caja.Text, "1", "" });
                }
                c.GuardadatabinI(registro.ToArray(), Clientid + "1" + dt.AnejoJ, Servidor);
            }
            catch (Exception ex)
            {
                c.trampa(1, ex.Message);
            }
        }

        private void button1_Click(object sender, EventArgs e)
        {
            Close();
        }

        private void anejoJ_FormClosing(object sender, FormClosingEventArgs e)
        {
            // A sum typed just before closing is added up by its box's own handler first.
            ValidateChildren();
            guarda();
        }

        private void textBox41_Validated(object sender, EventArgs e)
        {
            // Runs after the box loses focus and passes validation; the typed text is replaced by
            // whatever c.sumadecelda returns for it.
            textBox41.Text = c.sumadecelda(textBox41.Text);
        }

        private void textBox42_Validated(object sender, EventArgs e)
        {

        }

        private void textBox43_Validated(object sender, EventArgs e)
        {
            textBox43.Text = c.sumadecelda(textBox43.Text);
        }

        private void textBox45_Validated(object sender, EventArgs e)
        {

        }

        private void textBox46_Validated(object sender, EventArgs e)
        {

        }

        private void textBox47_Validated(object sender, EventArgs e)
        {
            textBox47.Text = c.sumadecelda(textBox47.Text);
        }

        private void textBox48_Validated(object sender, EventArgs e)
        {

        }

        private void textBox49_Validated(object sender, EventArgs e)
        {

        }

        /// <summary>
        /// Only a tick clears the other box; unticking leaves both clear.
        /// </summary>
        private void checkBox2_CheckedChanged(object sender, EventArgs e)
        {
            if (this.checkBox2.Checked)
            {
                // Setting checkBox1 to false raises checkBox1_CheckedChanged, but its guard only
                // acts on a checked box, so the two handlers never loop; at most one box stays
                // ticked.
                this.checkBox1.Checked = false;
            }
        }

        private void checkBox1_CheckedChanged(object sender, EventArgs e)
        {
            if (this.checkBox1.Checked)
            {
                this.checkBox2.Checked = false;
            }
        }
    }
}
