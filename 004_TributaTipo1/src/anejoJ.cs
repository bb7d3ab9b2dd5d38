using System;
using System.Windows.Forms;
using System.Windows.Forms.VisualStyles;
using automlib;

namespace TributaTipo1
{
    public partial class anejoJ : Form
    {
        automlib.Cautom c = new automlib.Cautom();

        public anejoJ()
        {
            InitializeComponent();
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
