/*
 * Connects the check boxes and text boxes of an individual income tax return screen to each other
 * and to a set of schedule and informational forms. Most CheckedChanged handlers forward to
 * cambiacambia, which looks at which control fired and then applies that control's rule: it
 * unchecks the other boxes in its group, clears text boxes that depend on it, and locks or unlocks
 * them. The schedule helpers each build a child form and copy the session context into it: year,
 * heading, client id, server, e-file state and final personal status. A bool argument picks
 * between showing the form modally and loading it without showing it, and any results are then
 * read back into this form. anejoT builds two totals from the form's fields and hands them to the
 * schedule T form, and button7_Click runs the automatic schedules in a fixed sequence. All of
 * these share state on the form: estadopersonalfinalano (empty means no status chosen),
 * terminodecargar, UsarCO and cualificaElanejoT.
 */
using System;
using System.ComponentModel;
using System.Windows.Forms;
using System.Drawing;

namespace TributaTipo1
{
    public partial class FormLargaNueva : Form 
    {



        /// <summary>
        /// Builds a new automlib.Form4807C each call, so nothing carries over from an earlier run
        /// except what the properties below pass in. When esenasy is true the child is shown
        /// modally; when false it is loaded and totalled without being shown. Both paths copy back
        /// the same seven results: the annual flag, the pension credits for the taxpayer and the
        /// spouse, the two government retirement contributions, and the flags that decide whether
        /// schedules DDDD and F are needed.
        /// </summary>
        public void informativa487c(bool esenasy)
        {
            try
            {
                automlib.Form4807C f487c = new automlib.Form4807C();
                f487c.datasalidasyactivado = this.datasalidasyactivado;
                f487c.Registradotrue = this.Registradotrue;
                f487c.EfileConfirmado = this.EfileConfirmado;
                f487c.Servidor = this.Servidor;
                f487c.Clientid = this.Clientid;
                // checkBox180 on the child mirrors checkBox2 here. checkBox181 is set to true only
                // when checkBox1 and checkBox5 are both checked; otherwise it is left at whatever
                // the new child form starts with.
                f487c.checkBox180.Checked = this.checkBox2.Checked;
                if (this.checkBox1.Checked == true && this.checkBox5.Checked == true)
                {
                    f487c.checkBox181.Checked = true;
                }

                f487c.Ano = this.Ano;
                f487c.Heading = this.Heading;
                f487c.estadopersonalfinalano = this.estadopersonalfinalano;
                if (esenasy == true)
                {
                    // ShowDialog blocks until the user closes the child, so the fields read next
                    // reflect what the user entered there. Dispose follows because a form shown
                    // with ShowDialog is not disposed when it closes.
                    f487c.ShowDialog(this);
                    this.inf487creoHAnual = f487c.inf487creoHAnual;
                    this.ingrescreditopensionadosInform = f487c.ingrescreditopensionadosInform;
                    this.ingrescreditopensionadosInformconyu = f487c.ingrescreditopensionadosInformconyu;
                    this.AportacionesSistemasgubernamentalesPensionesORretiro7 = f487c.AportacionesSistemasgubernamentalesPensionesORretiro7;
                    this.AportacionesSistemasgubernamentalesPensionesORretiro7C = f487c.AportacionesSistemasgubernamentalesPensionesORretiro7C;
                    this.nesesitaDDDD = f487c.NecesitaanejoDDDD;
                    this.nesesitaf = f487c.nesesitaf;
                    f487c.Dispose();
                }
                else
                {
                    // Silent path: carga and then sumaparaexpo are called on the unshown child,
                    // and the same result fields are read back as in the modal branch.
                    f487c.carga();
                    f487c.sumaparaexpo();
                    this.inf487creoHAnual = f487c.inf487creoHAnual;
                    this.ingrescreditopensionadosInform = f487c.ingrescreditopensionadosInform;
                    this.ingrescreditopensionadosInformconyu = f487c.ingrescreditopensionadosInformconyu;
                    this.AportacionesSistemasgubernamentalesPensionesORretiro7 = f487c.AportacionesSistemasgubernamentalesPensionesORretiro7;
                    this.AportacionesSistemasgubernamentalesPensionesORretiro7C = f487c.AportacionesSistemasgubernamentalesPensionesORretiro7C;
                    this.nesesitaDDDD = f487c.NecesitaanejoDDDD;
                    this.nesesitaf = f487c.nesesitaf;
                    f487c.Close();
                }
            }
            catch (Exception ex)
            {
                // Any exception during setup, display or copy-back ends up here, and its message
                // is passed to c.trampa with 1. Fields assigned before the failure keep their new
                // values; the rest keep their old ones.
                c.trampa(1, ex.Message);
            }
        }

        /// <summary>
        /// Same open-or-load pattern for automlib.Form480DD. No values are read back into this
        /// form, so any lasting effect has to come from the child itself.
        /// </summary>
        public void informativaDD(bool esenasy)
        {
            try
            {
                automlib.Form480DD fDD = new automlib.Form480DD();
                fDD.datasalidasyactivado = this.datasalidasyactivado;
                fDD.Heading = this.Heading;
                // EfileConfirmado is passed on only when apagarredonlyencomprobantes is false;
                // otherwise the child keeps its own starting value for it.
                if (!apagarredonlyencomprobantes)
                {
                    fDD.EfileConfirmado = this.EfileConfirmado;
                }
                fDD.Servidor = this.Servidor;
                fDD.Clientid = this.Clientid;
                fDD.Ano = this.Ano;
                fDD.Heading = this.Heading;
                fDD.estadopersonalfinalano = this.estadopersonalfinalano;
                if (esenasy == true)
                {
                    fDD.ShowDialog(this);
                }
                else
                {
                    // Silent path: carga, sumaparaexpo and Close on a form that is never shown.
                    fDD.carga();
                    fDD.sumaparaexpo();
                    fDD.Close();
                }
            }
            catch (Exception ex)
            {
                // Errors are handed to c.trampa with 1, the same as in informativa487c.
                c.trampa(1, ex.Message);
            }
        }
        /// <summary>
        /// Same pattern for automlib.Form1098. It also passes Registradotrue, passes
        /// EfileConfirmado only when apagarredonlyencomprobantes is false, and reads nothing back.
        /// </summary>
        public void informativa1098(bool esenasy)
        {
            try
            {
                automlib.Form1098 f1098 = new automlib.Form1098();
                f1098.datasalidasyactivado = this.datasalidasyactivado;
                f1098.Registradotrue = this.Registradotrue;
                if (!apagarredonlyencomprobantes)
                {
                    f1098.EfileConfirmado = this.EfileConfirmado;
                }
                f1098.Servidor = this.Servidor;
                f1098.Clientid = this.Clientid;
                f1098.Ano = this.Ano;
                f1098.Heading = this.Heading;
                f1098.estadopersonalfinalano = this.estadopersonalfinalano;
                if (esenasy == true)
                {
                    f1098.ShowDialog(this);
                }
                else
                {
                    // Load and total without display, then close, mirroring the 480DD path.
                    f1098.carga();
                    f1098.sumaparaexpo();
                    f1098.Close();
                }
            }
            catch (Exception ex)
            {
                c.trampa(1, ex.Message);
            }
        }

        /// <summary>
        /// When focus leaves checkBox21, schedule A2 is run through anejoA2auto(true), but only if
        /// a personal status is set. With an empty status, reminder 5 is shown instead. Only the
        /// empty string counts as unset here.
        /// </summary>
        private void checkBox21_Leave(object sender, EventArgs e)
        {
            if (estadopersonalfinalano != "")
            {
                if (sender == checkBox21)
                {
                    anejoA2auto(true);
                }
            }
            else
            {
                mesagee(5);
            }
        }
        /// <summary>
        /// cambiacambia runs first; when checkBox27 is checked it unchecks checkBox18. Checking
        /// checkBox27 then unlocks textBox64. Unchecking it both empties and locks textBox64, so no
        /// old value remains in a field that can no longer be edited.
        /// </summary>
        private void checkBox27_CheckedChanged(object sender, EventArgs e)
        {
            cambiacambia(sender);
            if (checkBox27.Checked == true)
            {
                textBox64.ReadOnly = false;
            }
            if (checkBox27.Checked == false)
            {
                textBox64.Text = "";
                textBox64.ReadOnly = true;
            }
        }
        /// <summary>
        /// Validating textBox31 colours textBox30: red when it is empty, white otherwise. e.Cancel
        /// is never set, so focus moves on in both cases.
        /// </summary>
        private void textBox31_Validating(object sender, CancelEventArgs e)
        {
            if (textBox30.Text == "")
            {
                textBox30.BackColor = Color.Red;
            }
            else
            {
                textBox30.BackColor = Color.White;
            }
        }
        /// <summary>
        /// When textBox35 is validated, textBox33 and textBox34 are each turned red when empty and
        /// white otherwise. Focus is never held back.
        /// </summary>
        private void textBox35_Validating(object sender, CancelEventArgs e)
        {
            if (textBox33.Text == "")
            {
                textBox33.BackColor = Color.Red;
            }
            else
            {
                textBox33.BackColor = Color.White;
            }
            if (textBox34.Text == "")
            {
                textBox34.BackColor = Color.Red;
            }
            else
            {
                textBox34.BackColor = Color.White;
            }
        }
        private void label118_Click(object sender, EventArgs e)
        {

        }
        private void checkBox23_CheckedChanged(object sender, EventArgs e)
        {

        }
        private void label131_Click(object sender, EventArgs e)
        {

        }
        private void textBox63_TextChanged(object sender, EventArgs e)
        {

        }
        /// <summary>
        /// Routed through cambiacambia, where checking checkBox1 unchecks checkBox3.
        /// </summary>
        private void checkBox1_CheckedChanged(object sender, EventArgs e)
        {
            cambiacambia(sender);
        }
        private void label115_Click(object sender, EventArgs e)
        {

        }
        /// <summary>
        /// Routed through cambiacambia, where checking checkBox3 unchecks checkBox1.
        /// </summary>
        private void checkBox3_CheckedChanged(object sender, EventArgs e)
        {
            cambiacambia(sender);
        }
        /// <summary>
        /// Every block tests the sender, so only the rule for the control that fired runs directly.
        /// Setting Checked on another box raises that box's CheckedChanged event. Handlers such as
        /// checkBox1_CheckedChanged call back into this method, so a change can cascade. The
        /// cascade stops quickly because most rules act only when their box turns on. Example:
        /// checking checkBox1 unchecks checkBox3; checkBox3's handler re-enters here, but its block
        /// does nothing because checkBox3 is now false.
        /// </summary>
        private void cambiacambia(object sender)
        {
            try
            {
                // setealey142017 runs on every call, before any sender test, including calls from
                // boxes that have no rule below.
                setealey142017();
                // Checking checkBox145 sets UsarX, checks checkBox8 and clears checkBox146 and
                // checkBox20. The checkBox8 rule further down checks checkBox145 again when
                // checkBox8 is the sender, so the two stay paired.
                if (sender == checkBox145)
                {
                    if (checkBox145.Checked == true)
                    {
                        this.UsarX = true;
                        checkBox8.Checked = true;
                        checkBox146.Checked = false;
                        checkBox20.Checked = false;
                    }

                }

                // Checking checkBox146 clears anejx and checkBox145, and empties textBox299.
                // textBox299 is one of the amounts anejoT adds into its first total.
                if (sender == checkBox146)
                {
                    if (checkBox146.Checked == true)
                    {
                        anejx = false;
                        checkBox145.Checked = false;
                        textBox299.Text = "";
                    }
                }
                // checkBox2 is the opposite of the checkBox5 group. Checking it clears checkBox5,
                // checkBox33, checkBox34 and checkBox35, then empties and locks the six text boxes
                // 60, 61, 62, 68, 87 and 90.
                if (sender == checkBox2)
                {
                    if (checkBox2.Checked == true)
                    {
                        checkBox5.Checked = false;
                        checkBox33.Checked = false;
                        checkBox34.Checked = false;
                        checkBox35.Checked = false;

                        textBox60.Text = "";
                        textBox61.Text = "";
                        textBox62.Text = "";
                        textBox68.Text = "";
                        textBox87.Text = "";
                        textBox90.Text = "";

                        textBox60.ReadOnly = true;
                        textBox61.ReadOnly = true;
                        textBox62.ReadOnly = true;
                        textBox68.ReadOnly = true;
                        textBox87.ReadOnly = true;
                        textBox90.ReadOnly = true;
                    }
                }
                // checkBox33, checkBox34 and checkBox35 exclude each other, and each one forces
                // checkBox5 on. checkBox33 empties textBox68, textBox87 and textBox90 but keeps
                // textBox60 to textBox62. checkBox34 does the reverse, so switching from 33 to 34
                // loses the values in 60 to 62. checkBox35 empties nothing.
                if (sender == checkBox33)
                {
                    if (checkBox33.Checked == true)
                    {
                        checkBox5.Checked = true;
                        checkBox34.Checked = false;
                        checkBox35.Checked = false;
                        textBox68.Text = "";
                        textBox87.Text = "";
                        textBox90.Text = "";
                    }

                }
                if (sender == checkBox34)
                {
                    if (checkBox34.Checked == true)
                    {
                        checkBox5.Checked = true;
                        checkBox33.Checked = false;
                        checkBox35.Checked = false;

                        textBox60.Text = "";
                        textBox61.Text = "";
                        textBox62.Text = "";


                    }
                }
                if (sender == checkBox35)
                {
                    if (checkBox35.Checked == true)
                    {
                        checkBox5.Checked = true;
                        checkBox34.Checked = false;
                        checkBox33.Checked = false;
                    }
                }
                // Checking checkBox5 unchecks checkBox2 and unlocks the six dependent boxes. It
                // then counts how many of checkBox33 to checkBox35 are checked. A count of zero
                // marks all three salmon to prompt a choice; any other count sets them back to
                // transparent. Example: checking checkBox5 with none of the three checked gives i
                // = 0, so all three turn salmon.
                if (sender == checkBox5)
                {
                    if (checkBox5.Checked == true)
                    {
                        checkBox2.Checked = false;
                        textBox60.ReadOnly = false;
                        textBox61.ReadOnly = false;
                        textBox62.ReadOnly = false;
                        textBox68.ReadOnly = false;
                        textBox87.ReadOnly = false;
                        textBox90.ReadOnly = false;
                        int i = 0;
                        if (checkBox33.Checked == true)
                        {
                            i++;
                        }
                        if (checkBox34.Checked == true)
                        {
                            i++;
                        }
                        if (checkBox35.Checked == true)
                        {
                            i++;
                        }
                        if (i == 0)
                        {
                            checkBox33.BackColor = System.Drawing.Color.Salmon;
                            checkBox34.BackColor = System.Drawing.Color.Salmon;
                            checkBox35.BackColor = System.Drawing.Color.Salmon;
                        }
                        else
                        {
                            checkBox33.BackColor = System.Drawing.Color.Transparent;
                            checkBox34.BackColor = System.Drawing.Color.Transparent;
                            checkBox35.BackColor = System.Drawing.Color.Transparent;
                        }
                    }
                }
                // Checking checkBox37 clears checkBox38 and counts checkBox39 and checkBox40. With
                // neither checked, both boxes turn salmon, and textBox91 and textBox92 turn salmon
                // when empty. textBox91 and textBox92 are unlocked and set back to white only when
                // at least one of checkBox39 or checkBox40 is already checked.
                if (sender == checkBox37)
                {
                    if (checkBox37.Checked == true)
                    {
                        checkBox38.Checked = false;
                        int i = 0;
                        if (checkBox39.Checked == true)
                        {
                            i++;
                        }
                        if (checkBox40.Checked == true)
                        {
                            i++;
                        }
                        if (i == 0)
                        {
                            checkBox39.BackColor = System.Drawing.Color.Salmon;
                            checkBox40.BackColor = System.Drawing.Color.Salmon;
                            if (this.textBox91.Text == "")
                            {
                                this.textBox91.BackColor = System.Drawing.Color.Salmon;
                            }
                            if (this.textBox92.Text == "")
                            {
                                this.textBox92.BackColor = System.Drawing.Color.Salmon;
                            }
                        }
                        else
                        {
                            this.textBox91.ReadOnly = false;
                            this.textBox92.ReadOnly = false;
                            checkBox39.BackColor = System.Drawing.Color.White;
                            checkBox40.BackColor = System.Drawing.Color.White;
                            this.textBox91.BackColor = System.Drawing.Color.White;
                            this.textBox92.BackColor = System.Drawing.Color.White;
                        }
                    }
                }
                // checkBox38 is the negative answer for this group. Checking it clears checkBox37,
                // checkBox39 and checkBox40 and empties textBox91 and textBox92.
                if (sender == checkBox38)
                {
                    if (checkBox38.Checked == true)
                    {
                        checkBox37.Checked = false;
                        checkBox39.Checked = false;
                        checkBox40.Checked = false;
                        textBox91.Text = "";
                        textBox92.Text = "";
                    }
                }
                // checkBox41 and checkBox42 form a simple pair: checking one unchecks the other.
                // checkBox43 and checkBox44 below work the same way.
                if (sender == checkBox41)
                {
                    if (checkBox41.Checked == true)
                    {
                        checkBox42.Checked = false;
                    }
                }
                if (sender == checkBox42)
                {
                    if (checkBox42.Checked == true)
                    {
                        checkBox41.Checked = false;
                    }
                }
                if (sender == checkBox43)
                {
                    if (checkBox43.Checked == true)
                    {
                        checkBox44.Checked = false;
                    }
                }
                if (sender == checkBox44)
                {
                    if (checkBox44.Checked == true)
                    {
                        checkBox43.Checked = false;
                    }
                }
                // When checkBox32 is checked, textBox89 turns red if it is empty and white if it
                // is not. Unchecking checkBox32 empties textBox89.
                if (sender == checkBox32)
                {
                    if (checkBox32.Checked == true)
                    {
                        if (textBox89.Text == "")
                        {
                            textBox89.BackColor = Color.Red; ;
                        }
                        else
                        {
                            textBox89.BackColor = Color.White;
                        }
                    }
                    if (checkBox32.Checked == false)
                    {
                        textBox89.Text = "";
                    }
                }
                if (sender == checkBox1)
                {
                    if (checkBox1.Checked == true)
                    {
                        checkBox3.Checked = false;
                    }
                }

                if (sender == checkBox3)
                {
                    if (checkBox3.Checked == true)
                    {
                        checkBox1.Checked = false;
                    }
                }
                // checkBox12, checkBox13, checkBox14, checkBox15, checkBox19 and checkBox31 form a
                // one-of-six group. Checking any of the first five clears the other five and
                // empties textBox86.
                if (sender == checkBox12)
                {
                    if (checkBox12.Checked == true)
                    {
                        checkBox13.Checked = false;
                        checkBox14.Checked = false;
                        checkBox15.Checked = false;
                        checkBox19.Checked = false;
                        checkBox31.Checked = false;
                        textBox86.Text = "";
                    }
                }
                if (sender == checkBox13)
                {
                    if (checkBox13.Checked == true)
                    {
                        checkBox12.Checked = false;
                        checkBox14.Checked = false;
                        checkBox15.Checked = false;
                        checkBox19.Checked = false;
                        checkBox31.Checked = false;
                        textBox86.Text = "";
                    }
                }
                if (sender == checkBox14)
                {
                    if (checkBox14.Checked == true)
                    {
                        checkBox13.Checked = false;
                        checkBox12.Checked = false;
                        checkBox15.Checked = false;
                        checkBox19.Checked = false;
                        checkBox31.Checked = false;
                        textBox86.Text = "";
                    }
                }
                if (sender == checkBox15)
                {
                    if (checkBox15.Checked == true)
                    {
                        checkBox13.Checked = false;
                        checkBox14.Checked = false;
                        checkBox12.Checked = false;
                        checkBox19.Checked = false;
                        checkBox31.Checked = false;
                        textBox86.Text = "";
                    }
                }

                if (sender == checkBox19)
                {
                    if (checkBox19.Checked == true)
                    {
                        checkBox13.Checked = false;
                        checkBox14.Checked = false;
                        checkBox15.Checked = false;
                        checkBox12.Checked = false;
                        checkBox31.Checked = false;
                        textBox86.Text = "";
                    }
                }
                // Only checkBox31 unlocks textBox86, and unchecking it locks and empties textBox86
                // again. Example: with checkBox31 on, checking checkBox12 unchecks checkBox31.
                // checkBox31_CheckedChanged then re-enters this method and takes the else branch,
                // so textBox86 ends up locked.
                if (sender == checkBox31)
                {
                    if (checkBox31.Checked == true)
                    {
                        checkBox19.Checked = false;
                        checkBox13.Checked = false;
                        checkBox14.Checked = false;
                        checkBox15.Checked = false;
                        checkBox12.Checked = false;
                        textBox86.ReadOnly = false;
                    }
                    else
                    {
                        textBox86.ReadOnly = true;
                        textBox86.Text = "";
                    }
                }

                // checkBox8, checkBox20, checkBox21, checkBox22 and checkBox30 form a one-of-five
                // group. checkBox8 also checks checkBox145. Only the checkBox8 and checkBox20
                // rules call suma after clearing the others.
                if (sender == checkBox8)
                {
                    if (checkBox8.Checked == true)
                    {
                        checkBox145.Checked = true;
                        checkBox20.Checked = false;
                        checkBox21.Checked = false;
                        checkBox22.Checked = false;
                        checkBox30.Checked = false;
                        suma();
                    }
                }
                if (sender == checkBox20)
                {
                    if (checkBox20.Checked == true)
                    {
                        checkBox8.Checked = false;
                        checkBox21.Checked = false;
                        checkBox22.Checked = false;
                        checkBox30.Checked = false;
                        suma();
                    }
                }

                if (sender == checkBox21)
                {
                    if (checkBox21.Checked == true)
                    {
                        checkBox8.Checked = false;
                        checkBox20.Checked = false;
                        checkBox22.Checked = false;
                        checkBox30.Checked = false;
                        // The A2 recalculation runs only when a personal status is set and
                        // terminodecargar is true, and it is skipped while terminodecargar is
                        // false. automlib.FormFavorEsperer is shown as a child of the same MDI
                        // parent while anejoA2auto(false) runs, and parar is called on it
                        // afterwards.
                        if (estadopersonalfinalano != "" && terminodecargar == true)
                        {
                            automlib.FormFavorEsperer ffe = new automlib.FormFavorEsperer();
                            ffe.MdiParent = this.MdiParent;
                            ffe.Show();
                            anejoA2auto(false);
                            ffe.parar();
                        }
                    }
                }

                // checkBox22 and checkBox30 only clear the rest of the group; they do not
                // recalculate.
                if (sender == checkBox22)
                {
                    if (checkBox22.Checked == true)
                    {
                        checkBox8.Checked = false;
                        checkBox30.Checked = false;
                        checkBox21.Checked = false;
                        checkBox20.Checked = false;
                    }
                }
                if (sender == checkBox30)
                {
                    if (checkBox30.Checked == true)
                    {
                        checkBox8.Checked = false;
                        checkBox20.Checked = false;
                        checkBox22.Checked = false;
                        checkBox21.Checked = false;
                    }
                }
                // Two more two-way pairs: checkBox18 with checkBox27, and checkBox28 with
                // checkBox29. anejof1automatico sets checkBox28 and checkBox29 from the schedule
                // F1 result.
                if (sender == checkBox18)
                {
                    if (checkBox18.Checked == true)
                    {
                        checkBox27.Checked = false;
                    }
                }
                if (sender == checkBox27)
                {
                    if (checkBox27.Checked == true)
                    {
                        checkBox18.Checked = false;
                    }
                }
                if (sender == checkBox28)
                {
                    if (checkBox28.Checked == true)
                    {
                        checkBox29.Checked = false;
                    }
                }
                if (sender == checkBox29)
                {
                    if (checkBox29.Checked == true)
                    {
                        checkBox28.Checked = false;
                    }
                }

                if (sender == checkBox277)
                {
                    if (checkBox277.Checked == true)
                    {
                        checkBox278.Checked = false;
                    }
                }

                // checkBox278 is the negative answer for the checkBox277 group. Checking it clears
                // checkBox277, checkBox279 and checkBox280 and empties textBox281 and textBox282.
                if (sender == checkBox278)
                {
                    if (checkBox278.Checked == true)
                    {
                        checkBox277.Checked = false;
                        checkBox279.Checked = false;
                        checkBox280.Checked = false;
                        textBox281.Text = "";
                        textBox282.Text = "";
                    }
                }

                // checkBox279 and checkBox280 each force checkBox277 on. Checking checkBox280
                // while checkBox278 is set therefore checks checkBox277, and checkBox277's rule
                // clears checkBox278 when checkBox277's change re-enters here.
                if (sender == checkBox279)
                {
                    if (checkBox279.Checked == true)
                    {
                        checkBox277.Checked = true;
                    }
                }

                if (sender == checkBox280)
                {
                    if (checkBox280.Checked == true)
                    {
                        checkBox277.Checked = true;
                    }
                }
            }
            catch (Exception ex)
            {
                // An exception in any rule ends the call. Changes already made in this call,
                // including those made by nested calls, stay in place.
                c.trampa(1, ex.Message);
            }
        }
        private void checkBox16_CheckedChanged(object sender, EventArgs e)
        {

        }
        /// <summary>
        /// Every call first resets the window title and ForeColor, then acts on tipo. Values 2, 3,
        /// 4, 9 and 10 show message boxes. Values 1, 6, 7, 11 and 20 write the banner labels
        /// label151 and label146, and 11 and 20 also write label184. Value 1 writes only when
        /// efas.EfileConfirmado equals 2. Value 20 clears all three banners. Any other value, such
        /// as 8, does only the reset.
        /// </summary>
        private void mesagee(int tipo)
        {
            this.Text = "PLANILLA DE CONTRIBUCION SOBRE INGRESOS DE INDIVIDUOS";
            this.ForeColor = Color.Black;
            if (tipo == 1 && efas.EfileConfirmado == 2)
            {
                label151.Text = "PLANILLA INDIVIDUO RADICADA NO PUEDE SER MODIFICADA";
                label146.Text = "PLANILLA INDIVIDUO RADICADA NO PUEDE SER MODIFICADA";
            }
            if (tipo == 2)
            {
                MessageBox.Show("FALTA FECHA DE NACIMIENTO DEL CONYUGE\n POR TAL RAZON NO PODRA SELECCIONAR\n CASADO COMO SU ESTADO PERSONAL");
            }
            if (tipo == 3)
            {
                MessageBox.Show("FALTA FECHA DE NACIMIENTO DEL CONYUGE\n POR TAL RAZON NO PODRA SELECCIONAR\n CASADO COMO SU ESTADO PERSONAL");
            }
            if (tipo == 4)
            {
                MessageBox.Show("PLANILLA CON PAGO, CUALQUIER DATA QUE SE ENCUENTRE EN\n \tLA SECCION DE DEPOSITO SE BORRARA AL CERRAR LA PANTALLA");
            }
            // Reminder to choose a personal status: it turns label1 and the checkBox97, checkBox98
            // and checkBox9 captions red, and the window title ends as the reminder text. Later
            // calls reset the window ForeColor but not these controls.
            if (tipo == 5)
            {
                label1.ForeColor = Color.Red;
                checkBox97.ForeColor = Color.Red;
                checkBox98.ForeColor = Color.Red;
                checkBox9.ForeColor = Color.Red;
                this.Text = "PLANILLA DE CONTRIBUCION SOBRE INGRESOS DE INDIVIDUOS";
                this.Text = "RECUERDE SELECCIONAR EL ESTADO PERSONAL.";
                label151.Text = "PLANILLA DE CONTRIBUCION SOBRE INGRESOS DE INDIVIDUOS RECUERDE SELECCIONAR EL ESTADO PERSONAL.";
                label146.Text = "PLANILLA DE CONTRIBUCION SOBRE INGRESOS DE INDIVIDUOS RECUERDE SELECCIONAR EL ESTADO PERSONAL.";
            }
            if (tipo == 6)
            {
                label151.Text = "FAVOR SELECCIONAR CO";
                label146.Text = "FAVOR SELECCIONAR CO";
            }
            if (tipo == 7)
            {
                label151.Text = "FAVOR SELECCIONAR CASADO";
                label146.Text = "FAVOR SELECCIONAR CASADO";
            }
            if (tipo == 9)
            {
                MessageBox.Show("FAVOR LLENAR FORMULARIO 480.7C");
            }
            if (tipo == 10)
            {
                MessageBox.Show("FAVOR CONTESTAR SI SOLICITO PRORROGA");
            }
            if (tipo == 11)
            {
                label151.Text = "DEBERA SELECCIONAR UNA CASILLA (CHECKBOX) PARA LA CONTRIBUCION EN EL ENCASILLADO 3 LINEA 14 DE LA PLANILLA";
                label146.Text = "DEBERA SELECCIONAR UNA CASILLA (CHECKBOX) PARA LA CONTRIBUCION EN EL ENCASILLADO 3 LINEA 14 DE LA PLANILLA";
                label184.Text = "DEBERA SELECCIONAR UNA CASILLA (CHECKBOX) PARA LA CONTRIBUCION EN EL ENCASILLADO 3 LINEA 14 DE LA PLANILLA";
            }
            if (tipo == 20)
            {
                label151.Text = "";
                label146.Text = "";
                label184.Text = "";
            }
        }
        /// <summary>
        /// Opens schedule F1 as a modal dialog. Its result then sets checkBox28 or checkBox29.
        /// </summary>
        private void linkLabel19_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            anejof1automatico(true);
        }
        private void checkBox28_CheckedChanged(object sender, EventArgs e)
        {
            cambiacambia(sender);
        }
        private void checkBox29_CheckedChanged(object sender, EventArgs e)
        {
            cambiacambia(sender);
        }
        private void checkBox31_CheckedChanged(object sender, EventArgs e)
        {
            cambiacambia(sender);
        }
        private void checkBox30_CheckedChanged(object sender, EventArgs e)
        {
            cambiacambia(sender);
        }
        /// <summary>
        /// Does nothing and returns true when UsarCO is true. Otherwise it builds Form2668 with the
        /// session context. With sylentetrue true, the form is loaded and suma runs before the
        /// result is read. With sylentetrue false, the form is shown modally and checkBox30 is then
        /// checked; through cambiacambia this clears checkBox8, checkBox20, checkBox21 and
        /// checkBox22. Returns false only when an exception occurs.
        /// </summary>
        private bool anejo2668(bool sylentetrue)
        {
            try
            {


                if (UsarCO == false)
                {
                    Form2668 forma2668 = new Form2668();
                    forma2668.Ano = Ano;
                    forma2668.Heading = this.Heading;
                    forma2668.Clientid = this.Clientid;
                    forma2668.estadopersonalfinalano = this.Estadopersonalfinalano;
                    forma2668.UsarCO = this.UsarCO;
                    forma2668.datasalidasyactivado = this.datasalidasyactivado;
                    forma2668.Servidor = this.Servidor;
                    forma2668.EfileConfirmado = this.EfileConfirmado;
                    if (sylentetrue == true)
                    {
                        forma2668.carga();
                        suma();
                    }
                    else
                    {
                        forma2668.ShowDialog(this);
                        checkBox30.Checked = true;
                        forma2668.Top = 0;
                        forma2668.Left = 0;
                    }

                    if (UsarCO == false)
                    {
                        // textBox44 takes salida1a when the final status is "1" and salida1 for
                        // any other status, formatted by c.FormatNumeroComayCent with 8.
                        if (estadopersonalfinalano == "1")
                        {
                            textBox44.Text = c.FormatNumeroComayCent(forma2668.salida1a.ToString(), 8);
                        }
                        else
                        {
                            textBox44.Text = c.FormatNumeroComayCent(forma2668.salida1.ToString(), 8);
                        }
                    }


                    // Only the silent path closes the form here.
                    if (sylentetrue == true)
                    {
                        forma2668.Close();
                    }

                }

                return true;

            }
            catch (Exception)
            {
                // The exception itself is not passed on, only the fixed text "errorcerando", and
                // false is returned to the caller.
                c.trampa(1, "errorcerando");
                return false;
            }
        }
        private void linkLabel21_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            anejo2668(false);
        }
        /// <summary>
        /// Builds AnejoF1 with lineaquellama set to "formaCO", formalarga false and soydiag true,
        /// then shows it or loads it depending on esenasy. Both paths read the first element of
        /// DATASalida to set the checkBox28/checkBox29 pair. The form is always disposed, but only
        /// the silent path closes it first.
        /// </summary>
        private void anejof1automatico(bool esenasy)
        {
            try
            {
                AnejoF1 anjf = new AnejoF1();
                anjf.Heading = this.Heading;
                anjf.Ano = this.Ano;
                anjf.Clientid = this.Clientid;
                anjf.lineaquellama = "formaCO";
                anjf.formalarga = false;
                anjf.Servidor = this.Servidor;
                anjf.soydiag = true;
                anjf.EfileConfirmado = this.EfileConfirmado;
                if (esenasy == true)
                {
                    anjf.ShowDialog(this);
                    // A positive value checks checkBox28 and clears checkBox29. Zero or a negative
                    // value does the opposite. Example: if DATASalida[0] converts to 150,
                    // checkBox28 ends up checked.
                    if (c.tranformacadealong(anjf.DATASalida[0]) > 0)
                    {
                        checkBox29.Checked = false;
                        checkBox28.Checked = true;
                    }
                    else
                    {
                        checkBox29.Checked = true;
                        checkBox28.Checked = false;
                    }
                }
                else
                {
                    anjf.carga();
                    if (c.tranformacadealong(anjf.DATASalida[0]) > 0)
                    {
                        checkBox29.Checked = false;
                        checkBox28.Checked = true;
                    }
                    else
                    {
                        checkBox29.Checked = true;
                        checkBox28.Checked = false;
                    }
                }
                if (esenasy == false)
                {
                    anjf.Close();
                }
                anjf.Dispose();
            }
            catch (Exception ex)
            {
                // The message is prefixed with "13" before it is passed to c.trampa.
                c.trampa("13" + ex.Message);
            }
        }
        private void linkLabel22_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
        }
        /// <summary>
        /// Scans the MDI children for one named "AnejoD1nuevo" and opens a new modal AnejoD1nuevo
        /// only when none is found. The new form is owned by this.Owner rather than this form.
        /// After it closes, anejoieautomatico(true) runs so schedule IE reflects the D1 data.
        /// </summary>
        private void linkLabel23_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            bool sevio = false;
            for (int i = 0; i < this.MdiChildren.Length; i++)
            {
                if (this.MdiChildren[i].Name == "AnejoD1nuevo")
                {
                    sevio = true;
                }
            }
            if (sevio == false)
            {
                AnejoD1nuevo anejoD1 = new AnejoD1nuevo();
                anejoD1.UsarCO = this.UsarCO;
                anejoD1.Ano = this.Ano;
                anejoD1.EstadoPersonalfinalAno = estadopersonalfinalano;
                anejoD1.Clientid = this.Clientid;
                anejoD1.Servidor = this.Servidor;
                anejoD1.ShowDialog(this.Owner);
                anejoieautomatico(true);
            }
        }
        private void linkLabel24_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            try
            {
                // Opens a web document with Process.Start; a failure is reported through c.trampa
                // with a retry message.
                System.Diagnostics.Process.Start("http://www.hacienda.gobierno.pr/sites/default/files/inst_individuos_2020_16_feb_21.pdf?fbclid=IwAR2X1l_MDdO7Q14lGT4R6dRjciVGpByVFAzIxy0dSjg6U4YsieoLzyWb2qU");
            }
            catch (Exception)
            {
                c.trampa("Error Trate de nuevo.");
            }
        }
        private void checkBox33_CheckedChanged(object sender, EventArgs e)
        {

        }
        private void checkBox34_CheckedChanged(object sender, EventArgs e)
        {

        }
        /// <summary>
        /// Set by chekeoanejoT and passed to the schedule T form as cualificalarga, so that check
        /// has to run before anejoT for the flag to be current.
        /// </summary>
        public bool cualificaElanejoT
        {
            get { return _cualificaElanejoT; }
            set { _cualificaElanejoT = value; }
        }
        /// <summary>
        /// Sends two totals to automlib.Anejot and copies the child's textBox70 back into
        /// textBox88. sylentetrue true loads and closes the form without showing it; sylentetrue
        /// false shows it modally. Which fields make up each total depends on UsarCO.
        /// </summary>
        private void anejoT(bool sylentetrue, bool solochekeo)
        {
            try
            {
                Int64 cau = 0;


                // The non-CO branch runs only when solochekeo is false. Without a personal status
                // it shows reminder 5 and builds no schedule.
                if (UsarCO == false && solochekeo == false)
                {
                    if (estadopersonalfinalano != "")
                    {



                        // First total: textBox46, textBox49, textBox51 and textBox299. Example: if
                        // they convert to 1200, 0, 300 and 0, Uno is 1500 formatted by
                        // c.FormatNumeroComayCent.
                        string total1Trasladar = "";
                        string total2Restar = "";
                        cau = c.tranformacadealong(textBox46.Text);
                        cau += c.tranformacadealong(textBox49.Text);
                        cau += c.tranformacadealong(textBox51.Text);
                        cau += c.tranformacadealong(textBox299.Text);
                        total1Trasladar = c.FormatNumeroComayCent(cau.ToString(), 8);

                        // Second total: seven fields, 54, 56, 47, 57, 52, 300 and 301, minus
                        // variabledebp3apararestab. The formatted string is passed as Dos.
                        cau = c.tranformacadealong(textBox54.Text);
                        cau += c.tranformacadealong(textBox56.Text);
                        cau += c.tranformacadealong(textBox47.Text);
                        cau += c.tranformacadealong(textBox57.Text);
                        cau += c.tranformacadealong(textBox52.Text);
                        cau += c.tranformacadealong(textBox300.Text);
                        cau += c.tranformacadealong(textBox301.Text);
                        cau -= c.tranformacadealong(this.variabledebp3apararestab);
                        total2Restar = c.FormatNumeroComayCent(cau.ToString(), 8);
                        cau = c.tranformacadealong(total1Trasladar);
                        cau -= c.tranformacadealong(total2Restar);
                        automlib.Anejot anej9 = new automlib.Anejot();
                        anej9.EfileConfirmado = this.EfileConfirmado;
                        anej9.cualificalarga = cualificaElanejoT;
                        anej9.Ano = Ano;
                        anej9.Uno = total1Trasladar;
                        anej9.Dos = total2Restar;
                        anej9.Clientid = Clientid;
                        anej9.Servidor = Servidor;
                        if (sylentetrue == false)
                        {
                            anej9.ShowDialog(this);
                        }
                        if (sylentetrue == true)
                        {
                            anej9.carga();
                        }
                        // The child's result is read after both the modal and the silent path,
                        // then suma recalculates this form with the new textBox88.
                        textBox88.Text = c.FormatNumeroComayCent(anej9.textBox70.Text, 8);
                        if (sylentetrue == true)
                        {
                            anej9.Close();
                        }
                        anej9.Dispose();
                        suma();
                    }
                    else
                    {
                        mesagee(5);
                    }
                }

                // The CO branch ignores solochekeo and does not check the personal status.
                if (UsarCO == true)
                {
                    string total2Restar = "";
                    // Second total for CO: textBox54, textBox56, textBox300, textBox301 and
                    // creditoscontrybdeCO, minus variabledebp3apararestab.
                    cau = c.tranformacadealong(textBox54.Text);
                    cau += c.tranformacadealong(textBox56.Text);
                    cau += c.tranformacadealong(this.textBox300.Text);
                    cau += c.tranformacadealong(this.textBox301.Text);
                    cau += c.tranformacadealong(this.creditoscontrybdeCO);

                    cau -= c.tranformacadealong(this.variabledebp3apararestab);
                    total2Restar = c.FormatNumeroComayCent(cau.ToString(), 8);
                    cau = c.tranformacadealong(this.contribucionTparaCO);
                    cau += c.tranformacadealong(this.textBox51.Text);
                    cau -= c.tranformacadealong(total2Restar);                    
                    automlib.Anejot anej9 = new automlib.Anejot();
                    anej9.EfileConfirmado = this.EfileConfirmado;
                    anej9.cualificalarga = this.cualificaElanejoT;
                    anej9.Ano = Ano;
                    // Uno for CO is contribucionTparaCO plus textBox299 plus textBox51. Example:
                    // 800, 0 and 200 give 1000 before formatting.
                    cau = c.tranformacadealong(this.contribucionTparaCO);
                    cau += c.tranformacadealong(this.textBox299.Text);
                    cau += c.tranformacadealong(this.textBox51.Text);
                    anej9.Uno = c.FormatNumeroComayCent(cau.ToString(), 8);                    
                    anej9.Dos = total2Restar;
                    anej9.Clientid = Clientid;
                    anej9.Servidor = Servidor;
                    if (sylentetrue == false)
                    {
                        anej9.ShowDialog(this);
                    }
                    if (sylentetrue == true)
                    {
                        anej9.carga();
                    }
                    textBox88.Text = c.FormatNumeroComayCent(anej9.textBox70.Text, 8);
                    if (sylentetrue == true)
                    {
                        anej9.Close();
                    }
                    anej9.Dispose();
                    suma();
                }

                // Schedule B is refreshed after either branch, and also when neither branch ran
                // (UsarCO false with solochekeo true). It is skipped only when an exception occurs
                // first.
                AnejoBautomat(false);
            }
            catch (Exception)
            {
                // Any exception skips the rest of the steps, including suma and AnejoBautomat.
                c.trampa("Error Trate de nuevo T");
            }
        }
        /// <summary>
        /// Sets cualificaElanejoT and the caption of label129 from the form's amounts. The first
        /// sum adds sixteen fields and subtracts textBox22. The threshold is strictly above 2500
        /// for status "3" and strictly above 5000 for every other status. Example: a sum of 3000
        /// qualifies under status "3" but not under status "1".
        /// </summary>
        private void chekeoanejoT()
        {
            Int64 cau = 0;
            cau = c.tranformacadealong(textBox5.Text);
            cau += c.tranformacadealong(textBox9.Text);
            cau += c.tranformacadealong(textBox10.Text);
            cau += c.tranformacadealong(textBox12.Text);
            cau += c.tranformacadealong(textBox13.Text);
            cau += c.tranformacadealong(textBox14.Text);
            cau += c.tranformacadealong(textBox21.Text);
            cau -= c.tranformacadealong(textBox22.Text);
            cau += c.tranformacadealong(textBox23.Text);
            cau += c.tranformacadealong(textBox24.Text);
            cau += c.tranformacadealong(textBox25.Text);
            cau += c.tranformacadealong(textBox26.Text);
            cau += c.tranformacadealong(textBox290.Text);
            cau += c.tranformacadealong(textBox27.Text);
            cau += c.tranformacadealong(textBox28.Text);
            cau += c.tranformacadealong(textBox29.Text);
            cau += c.tranformacadealong(textBox31.Text);
            cau += c.tranformacadealong(textBox35.Text);
            cualificaElanejoT = false;
            if (estadopersonalfinalano == "3")
            {
                if (cau > 2500)
                {
                    cualificaElanejoT = true;
                }
            }
            else
            {
                if (cau > 5000)
                {
                    cualificaElanejoT = true;
                }
            }
            // label129 turns orange with the qualifying caption here. The zero check below can
            // still reverse this in the same call.
            if (cualificaElanejoT == true)
            {
                label129.BackColor = System.Drawing.Color.DarkOrange;
                label129.Text = "25) Cualifica Para anejo T Adición Contrib. por Falta Pago de Contrib";
            }
            // If the first group of amounts (textBox44, 45, 49, 51) and the second group
            // (textBox54, 56, 47, 57, 52 minus variabledebp3apararestab) both come to exactly
            // zero, qualification is withdrawn whatever the threshold result was.
            cau = c.tranformacadealong(textBox44.Text);
            cau += c.tranformacadealong(textBox45.Text);
            cau += c.tranformacadealong(textBox49.Text);
            cau += c.tranformacadealong(textBox51.Text);
            Int64 cau2 = 0;
            cau2 = c.tranformacadealong(textBox54.Text);
            cau2 += c.tranformacadealong(textBox56.Text);
            cau2 += c.tranformacadealong(textBox47.Text);
            cau2 += c.tranformacadealong(textBox57.Text);
            cau2 += c.tranformacadealong(textBox52.Text);
            cau2 -= c.tranformacadealong(this.variabledebp3apararestab);
            if (cau == 0)
            {
                if (cau2 == 0)
                {
                    cualificaElanejoT = false;
                }
            }
            // Not qualifying restores the white background and the default caption, which also
            // undoes the orange caption set above.
            if (cualificaElanejoT == false)
            {
                label129.BackColor = System.Drawing.Color.White;
                label129.Text = "25) Adición Contrib. por Falta Pago de Contrib. Estimada";
            }
        }
        private void linkLabel25_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            try
            {
                // Opens a second web document the same way, with the same error handling.
                System.Diagnostics.Process.Start("http://haciendateorienta.com/wp-content/uploads/2014/01/Hoja_de_cotejo.pdf");
            }
            catch (Exception)
            {
                c.trampa("Error Trate de nuevo ");
            }
        }
        private void textBox83_TextChanged(object sender, EventArgs e)
        {

        }
        private void checkBox36_CheckedChanged(object sender, EventArgs e)
        {
        }
        private void label132_Click(object sender, EventArgs e)
        {

        }
        /// <summary>
        /// On leaving textBox89, its text is reformatted by c.formatear_seguro_sexsual with 1. If
        /// the result is empty, checkBox32 is unchecked; through cambiacambia this also empties
        /// textBox89.
        /// </summary>
        private void textBox89_Leave(object sender, EventArgs e)
        {
            if (sender == textBox89)
            {
                textBox89.Text = c.formatear_seguro_sexsual(textBox89.Text, 1);
                if (textBox89.Text == "")
                {
                    checkBox32.Checked = false;
                }
            }
        }
        /// <summary>
        /// Routed to cambiacambia for the textBox89 colouring and clearing rule.
        /// </summary>
        private void checkBox32_CheckedChanged(object sender, EventArgs e)
        {
            cambiacambia(sender);
        }
        private void checkBox18_CheckedChanged(object sender, EventArgs e)
        {
            cambiacambia(sender);
        }
        private void linkLabel26_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
        }
        private void linkLabel27_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
        }
        private void label63_Click(object sender, EventArgs e)
        {

        }
        private void textBox55_TextChanged(object sender, EventArgs e)
        {

        }
        private void label58_Click(object sender, EventArgs e)
        {

        }
        private void textBox57_TextChanged(object sender, EventArgs e)
        {

        }
        /// <summary>
        /// Runs the full recalculation. The banners show "PROCESANDO" first. With a personal status
        /// set, prosesaw2controlremotp(true) runs first. Unless checkBox111 is checked, schedules
        /// IE, P and O follow, then H when its condition holds. The banners are set to "OK" either
        /// way.
        /// </summary>
        private void button7_Click(object sender, EventArgs e)
        {
            label151.Text = "PROCESANDO";
            label146.Text = "PROCESANDO";
            if (estadopersonalfinalano != "")
            {

                prosesaw2controlremotp(true);

                // When checkBox111 is checked the schedule sequence is skipped, but the banners
                // still read "OK" and the work credit step and suma still run.
                if (checkBox111.Checked == false)
                {
                    // IE is computed before the two suma calls, and P and O run after them.
                    anejoieautomatico(false);
                    suma();
                    suma();
                    anejoPautomatico(false);
                    anejoOautomatico(false);
                    if (terminodecargar == true)
                    {
                        // Schedule H is run only after loading has finished and when at least
                        // one pension source or the 480.7C annual flag is present. Example: only
                        // PENSIONESconyug set gives encontrarhh = 1, so it runs.
                        int encontrarhh = 0;
                        if (inf487creoHAnual == true)
                        {
                            encontrarhh++;
                        }
                        if (PENSIONESconyug == true)
                        {
                            encontrarhh++;
                        }
                        if (PENSIONEScontry == true)
                        {
                            encontrarhh++;
                        }
                        if (PENSIONESFEDconyug == true)
                        {
                            encontrarhh++;
                        }
                        if (PENSIONESFEDicontry == true)
                        {
                            encontrarhh++;
                        }
                        if (encontrarhh > 0)
                        {
                            anejoHautomatico(false);
                        }
                    }
                }
                label151.Text = "OK";
                label146.Text = "OK";
                // CREDITOPORTRABAJO(true) runs only when terminodecargar is true.
                // Flagdecreditotrabajo is set to true either way.
                if (terminodecargar == true)
                {
                    CREDITOPORTRABAJO(true);
                }
                Flagdecreditotrabajo = true;
                suma();
            }
            else
            {
                // With no personal status, reminder 5 replaces the banners unless SOysilente is
                // true. In that case the banners keep showing "PROCESANDO".
                if (SOysilente == false)
                {
                    mesagee(5);
                }
            }
            // These two suma calls run on every click, whether or not a status was set.
            suma();
            suma();
        }
    }
}
