using System;
using System.Windows.Forms;

namespace automlib
{
    /// <summary>
    /// The "please wait" form shown while the return runs its schedules. Shown modeless, it stays
    /// until parar() is called; with pausar set it closes by itself a moment after it is shown,
    /// so a modal use of it does not wait on the user.
    /// </summary>
    public partial class FormFavorEsperer : Form
    {
        private readonly Cautom c = new Cautom();

        /// <summary>Set to close the form by itself a short pause after it is shown.</summary>
        public bool pausar;

        public FormFavorEsperer()
        {
            InitializeComponent();
        }

        /// <summary>Ends the wait: the form is closed.</summary>
        public void parar()
        {
            try
            {
                timer1.Stop();
                if (!IsDisposed) Close();
            }
            catch (Exception ex) { c.trampa(1, ex.Message); }
        }

        private void FormFavorEsperer_Shown(object sender, EventArgs e)
        {
            if (pausar) timer1.Start();
        }

        private void timer1_Tick(object sender, EventArgs e)
        {
            parar();
        }
    }
}
