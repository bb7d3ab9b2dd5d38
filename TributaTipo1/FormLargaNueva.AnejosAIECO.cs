/*
 * Partial class code for the long-form window that handles leaving its input fields, runs the
 * schedule (anejo) windows in a set order, and copies their results back into properties and text
 * boxes. Each anejo method builds a child form, copies the client, year, server and Heading
 * context into it, then either runs it without showing it (carga, suma, guarda) or shows it, and
 * reads its results afterwards. The properties are shared state between those runs:
 * anejoieautomatico writes values that anejoaautomatico and anejoCOcontrolrem read later. So which
 * IE values the A and CO runs see depends on the order of the calls. The link handlers chain these
 * runs with suma between steps, and they only run when estadopersonalfinalano is not empty.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using automlib;

namespace TributaTipo1
{
    public partial class FormLargaNueva : Form
    {
        /// <summary>
        /// Runs after the user leaves a field: each block normally acts only when sender is that
        /// field, but the date, month, year and out-of-Puerto-Rico income blocks also run when
        /// modo is 2, so a value of 2 re-checks all of them whatever the sender.
        /// </summary>
        private void salir(object sender, int modo)
        {
            // These two boxes are passed through quitacaracteresEspeciales on every exit, whatever
            // the sender or modo.
            textBox281.Text = c.quitacaracteresEspeciales(textBox281.Text);
            textBox282.Text = c.quitacaracteresEspeciales(textBox282.Text);
            if (sender == textBox34)
            {
                // The text is cleaned and trimmed first, so quitacnumerosconsecutybo gets the
                // trimmed text and its new length rather than the raw one.
                textBox34.Text = c.quitacaracteresEspeciales(textBox34.Text);
                textBox34.Text = textBox34.Text.Trim();
                textBox34.Text = c.quitacnumerosconsecutybo(textBox34.Text, textBox34.Text.Length);
            }
            if (sender == textBox81)
            {
                // The two boxes must hold the same text. This check only runs when leaving
                // textBox81, so a later edit of textBox82 alone does not change the colour until
                // textBox81 is left again.
                if (textBox81.Text != textBox82.Text)
                    textBox81.BackColor = Color.Red;
                else
                    textBox81.BackColor = Color.White;
            }
            // These two checks run on every exit, so textBox35 is blanked as soon as either
            // textBox33 or textBox34 is found empty.
            if (textBox33.Text == "") textBox35.Text = "";
            if (textBox34.Text == "") textBox35.Text = ""; 
            if (sender == textBox83)
            {

                // The text returned by rutaBancaria.numeroruta replaces what was typed.
                textBox83.Text = rutaBancaria.numeroruta(textBox83.Text);
            }
            if (sender == textBox30)
            {
                // For textBox30, formatear_seguro_sexsual runs before listaldedependientes. The
                // textBox33 block further down calls the same two in the opposite order.
                textBox30.Text = c.formatear_seguro_sexsual(textBox30.Text, 1);
                textBox30.Text = c.listaldedependientes(textBox30.Text, Heading, Clientid, Servidor, false);
            }
            // Runs on every exit, so an empty textBox30 always leaves textBox31 empty too.
            if (textBox30.Text == "") textBox31.Text = "";
            // With modo 2 this block and the other date and out-of-PR blocks run even when sender
            // is some other control.
            if(sender==textBox60 || modo==2)
            {
                textBox60.Text = c.quitaletras(textBox60.Text);
            }
            if (sender == textBox61 || modo == 2)
            {
                // The month is verified first, and the day in textBox60 is then checked against
                // that already-verified month. Swapping the two lines would check the day against
                // the raw month text.
                textBox61.Text = fc.verifMes(textBox61.Text);
                textBox60.Text = fc.verifDia(textBox60.Text,textBox61.Text);
            }
            if (sender == textBox62 || modo == 2)
            {
                // Ano is passed as the year to check against. textBox268 uses the same value, and
                // textBox95 uses the following year.
                textBox62.Text = fc.verifAno(textBox62.Text,Ano);
            }
            if (sender == textBox68 || modo == 2)
            {
                // This removes letters from textBox68 before the textBox87 block below checks it
                // as a day. With modo 2 both blocks run in this order.
                textBox68.Text = c.quitaletras(textBox68.Text);
            }
            // Because of short-circuit evaluation, the question is only asked when leaving
            // textBox72 with an amount above zero. Any answer other than Yes clears the amount and
            // recomputes the totals.
            if (sender == textBox72 && c.tranformacadealong(textBox72.Text) > 0 &&
                MessageBox.Show(this, "ESTA DE ACUERDO CON LA CANTIDAD APORTADA AL FONDO ESPECIAL PARA LA UPR", "TRIBUTA", MessageBoxButtons.YesNo) != DialogResult.Yes)
            {
                textBox72.Text = "";
                suma();
            }
            // Same confirmation as for textBox72, applied to textBox71's amount.
            if (sender == textBox71 && c.tranformacadealong(textBox71.Text) > 0 &&
                MessageBox.Show(this, "ESTA DE ACUERDO CON LA CANTIDAD APORTADA AL FONDO ESPECIAL PARA EL ESTUARIO", "TRIBUTA", MessageBoxButtons.YesNo) != DialogResult.Yes)
            {
                textBox71.Text = ""; suma();
            }
             if(sender==textBox33)
            {
                // For textBox33, listaldedependientes runs before formatear_seguro_sexsual, the
                // reverse of the textBox30 order.
                textBox33.Text = c.listaldedependientes(textBox33.Text, Heading, Clientid, Servidor, false);
                textBox33.Text = c.formatear_seguro_sexsual(textBox33.Text, 1);
            }
            if (sender == textBox64)
            {
                textBox64.Text = c.quitaletras(textBox64.Text);
                // Spaces are removed after letters are removed, so the box holds only what
                // quitaletras kept, without blanks.
                textBox64.Text = textBox64.Text.Replace(" ", "");
            }
            if (sender == textBox87 || modo == 2)
            {
                // The day in textBox68 is checked against the month in textBox87 once that month
                // has been verified.
                textBox87.Text = fc.verifMes(textBox87.Text);
                textBox68.Text = fc.verifDia(textBox68.Text, textBox87.Text);
            }
            if (sender == textBox90 || modo == 2)
            {
                textBox90.Text = fc.verifAno(textBox90.Text , Ano);
            }
            if (sender == textBox91 || modo == 2)
            {
                // The check box is only ever set to true here. Clearing the amount back to zero
                // does not uncheck checkBox39.
                if (c.tranformacadealong(textBox91.Text) > 0) checkBox39.Checked = true;
            }
            if (sender == textBox92 || modo == 2)
            {
                // Same one-way rule: a positive amount in textBox92 checks checkBox40, and nothing
                // here unchecks it.
                if (c.tranformacadealong(textBox92.Text) > 0) checkBox40.Checked = true;
            }
            if (sender == textBox94 || modo == 2)
            {
                // The day kept in textBox263 is checked against the verified month in textBox94.
                // Unlike textBox60 and textBox68, this day box does not go through quitaletras in
                // this method.
                textBox94.Text = fc.verifMes(textBox94.Text);
                textBox263.Text = fc.verifDia(textBox263.Text, textBox94.Text);
            }
            if (sender == textBox95 || modo == 2)
            {
                // Ano is turned into a number and increased by one. If Ano parses to N, the year
                // check for textBox95 gets N+1 as text, while every other year box uses Ano
                // itself.
                int anoSiguiente = c.tranformacadeainte(Ano);
                anoSiguiente++;
                textBox95.Text = fc.verifAno(textBox95.Text, anoSiguiente.ToString());
            }
            if (sender == textBox268 || modo == 2)
            {
                textBox268.Text = fc.verifAno(textBox268.Text, Ano);
            }

                // The totals are recomputed at the end of every call, whatever the sender or modo,
                // and the call is made twice in a row.
                suma();
            suma();
        }

        private void linkLabel6_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {

            // An empty estadopersonalfinalano stops the chain and calls mesagee(5). Otherwise the
            // dependents, IE, P and work-credit steps run in this order, with suma between them.
            if (estadopersonalfinalano != "")
            {
                // false shows the dependents form to the user, so its counts are in place before
                // the IE schedule runs silently next.
                usaradependientes(false);
                anejoieautomatico(true);
                suma();
                suma();
                anejoPautomatico(false);
                suma();
                CREDITOPORTRABAJO(true);
                // The flag is set only after CREDITOPORTRABAJO has run.
                Flagdecreditotrabajo = true;
                suma();
            }
            else mesagee(5);
        }

        /// <summary>
        /// This and the three counts below are written by usaradependientes from the dependents
        /// form once that form returns.
        /// </summary>
        public int Cantidadmenoresde17Nde
        {
            get { return _Cantidadmenoresde17Nde; }
            set { _Cantidadmenoresde17Nde = value; }
        }

        public int Cantidadmenoresde17NdeCompartido
        {
            get { return _Cantidadmenoresde17NdeCompartido; }
            set { _Cantidadmenoresde17NdeCompartido = value; }
        }

        public int Cantidaddependientenocompatido
        {
            get { return _Cantidaddependientenocompatido; }
            set { _Cantidaddependientenocompatido = value; }
        }

        public int CantidaddedependienteCompartido
        {
            get { return _CantidaddedependienteCompartido; }
            set { _CantidaddedependienteCompartido = value; }
        }

        /// <summary>
        /// Opens the dependents form, or runs it hidden when syletetru is true, and copies its
        /// counts into textBox17, textBox19 and the count properties. The hidden path calls carga
        /// and cuantosdepsonPorCat without showing anything. The visible path calls
        /// apagasegundaparte(true) and waits on ShowDialog. The counts are then read the same way
        /// in both cases. If an exception is thrown, it goes to c.trampa with the tag
        /// "errordepend", and any assignment not yet reached keeps its previous value.
        /// </summary>
        private void usaradependientes(bool syletetru)//USAR DEPENDIENTES
        {
            try
            {
                automlib.dependietes asq = new dependietes();
                asq.Heading = Heading;
                asq.SoydependienteTru = true;
                asq.Ano = Ano;
                asq.formalarga = true;
                asq.Servidor = Servidor;
                asq.soydiag = true;
                asq.EfileConfirmado = EfileConfirmado;
                asq.Clientid = Clientid;
                asq.estadopersonalfinalano = estadopersonalfinalano;
                asq.Ciudadano = checkBox1.Checked;
                asq.Residente = checkBox2.Checked;
                // Only the hidden path loads and counts directly. The visible path leaves that to
                // the user's session in the dialog.
                if (syletetru)
                {
                    asq.carga();
                    asq.cuantosdepsonPorCat();
                }
                else
                {
                    asq.apagasegundaparte(true);
                    asq.ShowDialog(this);
                }
                textBox17.Text = asq.NoCompartido.ToString();
                Cantidaddependientenocompatido = asq.NoCompartido;
                textBox19.Text = asq.Compartido.ToString();
                CantidaddedependienteCompartido = asq.Compartido;
                // Only the hidden instance is closed here. In the dialog path the form has already
                // been dismissed by the time ShowDialog returns.
                if (syletetru)
                    asq.Close();
                Cantidadmenoresde17Nde = asq.Cantidadmenoresde17Nde;
                Cantidadmenoresde17NdeCompartido = asq.Cantidadmenoresde17NdeCompartido;
                // dendientes takes the form's creditotRABAJO value, which is later used by the
                // work-credit step.
                dendientes = asq.creditotRABAJO;
            }
            catch (Exception)
            {
                c.trampa(1, "errordepend");
            }
        }

        private void checkBox24_CheckedChanged(object sender, EventArgs e)
        {
            try
            {
                // Only checking the box does anything. Unchecking it leaves textBox84 and
                // textBox85 as they are.
                if (checkBox24.Checked == true)
                {

                    // textBox84 gets the same joined Heading entries in both branches. textBox85
                    // is filled only when estadopersonalfinalano is "1" and is emptied otherwise.
                    if (estadopersonalfinalano == "1")
                    {
                        textBox84.Text = Heading[24] + " " + Heading[23] + " " + Heading[22] + " " + Heading[29];
                        textBox85.Text = Heading[43] + " " + Heading[59] + " " + Heading[44] + " " + Heading[45];
                    }
                    else
                    {
                        textBox84.Text = Heading[24] + " " + Heading[23] + " " + Heading[22] + " " + Heading[29];
                        textBox85.Text = "";
                    }
                    // Unchecking checkBox25 raises its handler, but that handler does nothing when
                    // its box is unchecked, so the two handlers do not loop.
                    checkBox25.Checked = false;
                }
            }
            catch (Exception)
            {
                // Indexing Heading can throw, for example when the array is shorter than the
                // highest index used. Such an exception is passed to c.trampa with the tag "juc".
                c.trampa(1,"juc");
            }
        }

        private void checkBox25_CheckedChanged(object sender, EventArgs e)
        {
            try
            {
                if (checkBox25.Checked == true)
                {
                    // This handler mirrors checkBox24's. It writes the same texts and unchecks
                    // checkBox24, so at most one of the two boxes stays checked.
                    if (estadopersonalfinalano == "1")
                    {
                        textBox84.Text = Heading[24] + " " + Heading[23] + " " + Heading[22] + " " + Heading[29];
                        textBox85.Text = Heading[43] + " " + Heading[59] + " " + Heading[44] + " " + Heading[45];
                    }
                    else
                    {
                        textBox84.Text = Heading[24] + " " + Heading[23] + " " + Heading[22] + " " + Heading[29];
                        textBox85.Text = "";
                    }
                    checkBox24.Checked = false;
                }
            }
            catch (Exception)
            {
                c.trampa(1, "juc");
            }
           
        }

        private void linkLabel7_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            // When anejx is set, only mesagee(5) runs. When anejx is clear but
            // estadopersonalfinalano is empty, nothing happens at all.
            if (!anejx)
            {
                if (estadopersonalfinalano != "")
                {
                    // A runs first, shown to the user, so the IE run that follows sees the totals
                    // recomputed after A. A itself reads limiteHypotecIEsinH as it was left by any
                    // earlier IE run.
                    anejoaautomatico(false);
                    var forme = new FormFavorEsperer { MdiParent = MdiParent };
                    forme.Show();
                    // DoEvents lets the wait form paint before the long silent runs block the UI
                    // thread.
                    Application.DoEvents();
                    suma();
                    anejoieautomatico(false);
                    suma();
                    suma();
                    anejoPautomatico(false);
                    anejoOautomatico(false);
                    suma();
                    // The wait form is stopped only after the last suma. Each anejo method catches
                    // its own exceptions, so normally this line is reached.
                    forme.parar();
                }
            }
            else mesagee(5);
          
        }

        /// <summary>
        /// Written by anejoieautomatico from the IE form, and read by anejoaautomatico and
        /// anejoCOcontrolrem.
        /// </summary>
        public string limiteHypotecIEsinH
        {
            get { return _limiteHypotecIEsinH; }
            set { _limiteHypotecIEsinH = value; }
        }

        /// <summary>
        /// //////////ANEJO A
        /// </summary>
        /// <param name="sylenteSy">ESTO ES QUE CORRA EN SEGUNDO PLANO OSEA QUE NO APARECE LA FORMA O SI</param>
        protected internal void anejoaautomatico(bool sylenteSy)//ANEJO A
        {
            try
            {
                // Nothing runs when UsarCO is set, and textBox37 then keeps its previous value.
                if (!UsarCO)
                {
                    long total = 0;
                    var a = new fa();
                    a.datasalidasyactivado = datasalidasyactivado;
                    a.Registradotrue = Registradotrue;
                    a.lineaquellama = "llp";
                    a.NesesitaProrateo = checkBox5.Checked;
                    a.residentedepr = checkBox2.Checked;
                    a.UsarCO = false;
                    a.retirado = checkBox15.Checked;//retirado

                    a.Ano = Ano;
                    a.Heading = Heading;
                    a.formalarga = true;
                    a.Servidor = Servidor;
                    a.estadopersonalfinalano = estadopersonalfinalano;
                    a.soydiag = true;
                    a.Clientid = Clientid;
                    // Ingresobrutoajustado is only passed when textBox36 holds a positive amount.
                    // Otherwise the fa instance keeps its own default.
                    if (c.tranformacadealong(textBox36.Text) > 0)
                    {
                        a.Ingresobrutoajustado = textBox36.Text;
                    }

                    // The value passed as IngresobrutoajustadoContryb is textBox32 minus each
                    // listed box. Example: with textBox32 at 50000, textBox5 at 2000, textBox21 at
                    // 3000 and the rest reading as 0, the result is 45000.
                    total = c.tranformacadealong(textBox32.Text);
                    total = total -
                                               c.tranformacadealong(textBox5.Text); //Gain(loss) from sale of property
                    total = total -
                                               c.tranformacadealong(textBox9.Text); //interest of state 1099 interm
                    total = total -
                                               c.tranformacadealong(textBox10.Text); //dividends of state 1099 dividend
                    total = total -
                                               c.tranformacadealong(textBox12.Text); //dividends of state 1099 inter exempt
                    total = total -
                                               c.tranformacadealong(textBox13.Text); //interest of state 1099 interm exempt
                    total = total -
                                               c.tranformacadealong(textBox14.Text); //ganancia 1099 state
                    total = total -
                                               c.tranformacadealong(textBox21.Text); //rent
                    total = total -
                                               c.tranformacadealong(textBox22.Text); //regalias
                    total = total -
                                               c.tranformacadealong(textBox27.Text); //ir.es
                    total = total -
                                               c.tranformacadealong(textBox28.Text); //ir.es1
                    total = total -
                                               c.tranformacadealong(textBox31.Text); //pensions
                    // textBox290 is subtracted unless AnejoNcomoprincipalUnosyIRA is "1". In that
                    // case its amount stays in the total.
                    if (AnejoNcomoprincipalUnosyIRA != "1")
                        total = total -
                                                   c.tranformacadealong(textBox290.Text); //IRA DISTROBUTIONS

                    a.IngresobrutoajustadoContryb = total.ToString();
                    // total is reused here. It now holds IngresoSalariosConyuge read as a number
                    // plus IngresoSalariosConyugeFED, and the old running sum is discarded.
                    total =
                        c.tranformacadealong(IngresoSalariosConyuge); //sueldo y salari
                    total = total + IngresoSalariosConyugeFED;
                    a.IngresobrutoajustadoConyug = total.ToString();
                    a.limiteHypotecIEsinH = limiteHypotecIEsinH;
                    // The out-of-PR amount passed on is the sum of textBox91 and textBox92.
                    // Example: 1000 and 500 give "1500".
                    total = c.tranformacadealong(textBox91.Text);
                    total =
                        total + c.tranformacadealong(textBox92.Text);

                    a.IngresofueradePR = total.ToString();
                    a.EfileConfirmado = EfileConfirmado;

                    a.w2decontrybuyente = w2decontrybuyente;
                    a.w2deconyuge = w2deconyuge;
                    a.totalGastosRembolsados = totalGastosRembolsados;
                    a.totalGastosRembolsadosconyu = totalGastosRembolsadosconyu;
                    a.AportacionesSistemasgubernamentalesPensionesORretiro =
                        AportacionesSistemasgubernamentalesPensionesORretiro;
                    // The 7 and 7C amounts are added, and the sum is passed in the 7C slot only.
                    // The plain 7 value is not assigned to the fa instance here.
                    total = c.tranformacadealong(AportacionesSistemasgubernamentalesPensionesORretiro7);
                    total = 
                        total + c.tranformacadealong(AportacionesSistemasgubernamentalesPensionesORretiro7C);
                    a.AportacionesSistemasgubernamentalesPensionesORretiro7C = total.ToString();
                    // In the hidden path the steps run as load, optional mortgage step when
                    // l1099sola is set, compute, then save. The visible path leaves all of that to
                    // the dialog.
                    if (sylenteSy)
                    {
                        a.carga();
                        if (l1099sola) a.anejoshypoteca(true);
                        a.suma();
                        a.guarda();
                    }
                    else
                    {
                        a.ShowDialog(this);
                    }

                    // NesesitaProrateo is read after the run, so a change the user makes in the
                    // dialog chooses which result box, textBox76 or textBox43, fills textBox37.
                    if (a.NesesitaProrateo)
                    {
                        textBox37.Text = c.FormatNumeroComayCent(a.textBox76.Text, 8);
                    }
                    else
                    {
                        textBox37.Text = c.FormatNumeroComayCent(a.textBox43.Text, 8);
                    }

                    if (sylenteSy) a.Close();

                }
            }
            catch (Exception errr)
            {
                // The exception's stack trace is appended to the tag passed to c.trampa.
                c.trampa(1, "errorcerando"+errr.StackTrace); //"error cerrando forma larga
            }
        }

        /// <summary>
        /// This value and the other IE totals below are written by anejoieautomatico, passed on to
        /// anejoCOcontrolrem, and added into the sum that picks checkBox6 or checkBox4.
        /// </summary>
        public string CanIEparachekearajustegradualtotexensionbContry
        {
            get { return _CanIEparachekearajustegradualtotexensionbContry; }
            set { _CanIEparachekearajustegradualtotexensionbContry = value; }
        }

        public string CanIEparachekearajustegradualtotexensionbConyu
        {
            get { return _CanIEparachekearajustegradualtotexensionbConyu; }
            set { _CanIEparachekearajustegradualtotexensionbConyu = value; }
        }

        public string totalcontribbasicaaltIEcontry
        {
            get { return _totalcontribbasicaaltIEcontry; }
            set { _totalcontribbasicaaltIEcontry = value; }
        }

        public string totalcontribbasicaaltIEconyu
        {
            get { return _totalcontribbasicaaltIEconyu; }
            set { _totalcontribbasicaaltIEconyu = value; }
        }

        public string totalIEparte3Alinea1IE
        {
            get { return _totalIEparte3Alinea1IE; }
            set { _totalIEparte3Alinea1IE = value; }
        }

        public string totalIEparte3Alinea1IEContry
        {
            get { return _totalIEparte3Alinea1IEContry; }
            set { _totalIEparte3Alinea1IEContry = value; }
        }

        public string totalIEparte3Alinea1IEConyu
        {
            get { return _totalIEparte3Alinea1IEConyu; }
            set { _totalIEparte3Alinea1IEConyu = value; }
        }

        /// <summary>
        /// The first two of these are copied from the IE form's restass and restassc.
        /// </summary>
        public long IEingresospensionadosbajos
        {
            get { return _IEingresospensionadosbajos; }
            set { _IEingresospensionadosbajos = value; }
        }

        public long IEingresospensionadosbajos2
        {
            get { return _IEingresospensionadosbajos2; }
            set { _IEingresospensionadosbajos2 = value; }
        }

        public long IEingresospensionadosbajos3
        {
            get { return _IEingresospensionadosbajos3; }
            set { _IEingresospensionadosbajos3 = value; }
        }

        public bool AbiertoInicio
        {
            get { return _AbiertoInicio; }
            set { _AbiertoInicio = value; }
        }

        public long totalIESSA1099
        {
            get { return _totalIESSA1099; }
            set { _totalIESSA1099 = value; }
        }

        public long totalIESSA1099C
        {
            get { return _totalIESSA1099C; }
            set { _totalIESSA1099C = value; }
        }

        public double extrade40porjobenesleyW2
        {
            get { return _extrade40porjobenesleyW2; }
            set { _extrade40porjobenesleyW2 = value; }
        }

        public long extrade40porjobenesleyK
        {
            get { return _extrade40porjobenesleyK; }
            set { _extrade40porjobenesleyK = value; }
        }

        public long extrade40porjobenesleyL
        {
            get { return _extrade40porjobenesleyL; }
            set { _extrade40porjobenesleyL = value; }
        }

        public long extrade40porjobenesleyM
        {
            get { return _extrade40porjobenesleyM; }
            set { _extrade40porjobenesleyM = value; }
        }

        public long extrade40porjobenesleyN
        {
            get { return _extrade40porjobenesleyN; }
            set { _extrade40porjobenesleyN = value; }
        }

        public long extrade40porjobenesleyJ
        {
            get { return _extrade40porjobenesleyJ; }
            set { _extrade40porjobenesleyJ = value; }
        }

        public long extrade40porjobenesleyJC
        {
            get { return _extrade40porjobenesleyJC; }
            set { _extrade40porjobenesleyJC = value; }
        }

        public double extrade40porjobenesleyW2C
        {
            get { return _extrade40porjobenesleyW2C; }
            set { _extrade40porjobenesleyW2C = value; }
        }

        public long extrade40porjobenesleyKC
        {
            get { return _extrade40porjobenesleyKC; }
            set { _extrade40porjobenesleyKC = value; }
        }

        public long extrade40porjobenesleyLC
        {
            get { return _extrade40porjobenesleyLC; }
            set { _extrade40porjobenesleyLC = value; }
        }

        public long extrade40porjobenesleyMC
        {
            get { return _extrade40porjobenesleyMC; }
            set { _extrade40porjobenesleyMC = value; }
        }

        public long extrade40porjobenesleyNC
        {
            get { return _extrade40porjobenesleyNC; }
            set { _extrade40porjobenesleyNC = value; }
        }

        /// <summary>
        /// These credit-income values are copied from the IE form after each IE run.
        /// </summary>
        public long ingresosumarrcreditotrab
        {
            get { return _ingresosumarrcreditotrab; }
            set { _ingresosumarrcreditotrab = value; }
        }

        public long ingresosumarrcreditotrabc
        {
            get { return _ingresosumarrcreditotrabc; }
            set { _ingresosumarrcreditotrabc = value; }
        }
        public long ingresosumarrcreditotrabsinrebolsos
        {
            get { return _ingresosumarrcreditotrabsinrebolsos; }
            set { _ingresosumarrcreditotrabsinrebolsos = value; }
        }

        public long ingresosumarrcreditotrabsinrebolsosc
        {
            get { return _ingresosumarrcreditotrabsinrebolsosc; }
            set { _ingresosumarrcreditotrabsinrebolsosc = value; }
        }

        public long ingresodenegosiosyexentosparacredtrab
        {
            get { return _ingresodenegosiosyexentosparacredtrab; }
            set { _ingresodenegosiosyexentosparacredtrab = value; }
        }

        public long ingresodenegosiosyexentosparacredtrabc
        {
            get { return _ingresodenegosiosyexentosparacredtrabc; }
            set { _ingresodenegosiosyexentosparacredtrabc = value; }
        }

        /// <summary>
        /// Copied from the IE form and passed to the CO form unchanged.
        /// </summary>
        public long calculadoralineaporcientodescuento
        {
            get { return _calculadoralineaporcientodescuento; }
            set { _calculadoralineaporcientodescuento = value; }
        }

        public long calculadoralineaporcientodescuentoC
        {
            get { return _calculadoralineaporcientodescuentoC; }
            set { _calculadoralineaporcientodescuentoC = value; }
        }

        /// <summary>
        /// SE CORRRE IE/////////////////////////////
        /// </summary>
        /// <param name="sylentetrue">ESTO ES QUE CORRA EN SEGUNDO PLANO OSEA QUE NO APARECE LA FORMA O SI</param>
        protected internal void anejoieautomatico(bool sylentetrue)//ANEJO IE
        {
            // When estadopersonal returns false, nothing runs and mesagee(5) is called instead.
            if (estadopersonal(sylentetrue))
            {
                try
                {
                    double sum=0;
                    bool cerradoActualmente = false;
                    // The flag is true when an MDI child named "AnejoIE" is already present. In
                    // that case no new IE form is created, and no property or check box is
                    // updated.
                    for (int zc = 0; zc < MdiChildren.Length; zc++)
                    {
                        if (MdiChildren[zc].Name == "AnejoIE")
                        {
                            cerradoActualmente = true;
                        }
                    }

                    if (!cerradoActualmente)
                    {
                        var aie = new AnejoIE();
                        aie.estadopersonalfinalano = estadopersonalfinalano;
                        aie.Heading = Heading;
                        aie.Ano = Ano;
                        aie.UsarCO = UsarCO;
                        aie.Formalargasy = true;
                        aie.EfileConfirmado = EfileConfirmado;
                        aie.Servidor = Servidor;
                        aie.Clientid = Clientid;
                        aie.calladoporfavor = sylentetrue;
                        aie.IngresodefuentesfueradePuertoRico = textBox91.Text;
                        aie.IngresodefuentesfueradePuertoRicoc = textBox92.Text;
                        aie.IngresodefedralexentoNoco = textBox58.Text;
                        aie.IngresoexentoJobenesfedco = IngresoexentoJobenesfedco;
                        // In the hidden path, casoCoautomatico and guarda run only if carga
                        // returns true. The properties below are still copied when carga returns
                        // false. The visible dialog is owned by Owner, not by this form.
                        if (sylentetrue)
                        {
                            if (aie.carga())
                            {
                                if (UsarCO)
                                {
                                    aie.casoCoautomatico();
                                }

                                aie.guarda();
                            }
                        }
                        else aie.ShowDialog(Owner);

                        CanIEparachekearajustegradualtotexensionbContry = aie.CanIEparachekearajustegradualtotexensionbContry;
                        CanIEparachekearajustegradualtotexensionbConyu = aie.CanIEparachekearajustegradualtotexensionbConyu;
                        IErembolsosnegocioscontry = aie.IErembolsosnegocioscontry;
                        IErembolsosnegociosconyu = aie.IErembolsosnegociosconyu;
                        totalcontribbasicaaltIEcontry = aie.totalcontribbasicaaltIEcontry;
                        totalcontribbasicaaltIEconyu = aie.totalcontribbasicaaltIEconyu;
                        limiteHypotecIEsinH = aie.limiteHypotecIEsinH;

                        totalIESSA1099 = aie.totalIESSA1099;
                        totalIESSA1099C = aie.totalIESSA1099C;
                        // When estadopersonalfinalano is "1", the Conyu values and both
                        // unemployment values are copied. Otherwise the Conyu line total and the
                        // plain totalIEparte3Alinea1IE are emptied, and IEDesempleoConyu keeps its
                        // previous value.
                        if (estadopersonalfinalano == "1")
                        {
                            IEingresospensionadosbajos = aie.restass;
                            IEingresospensionadosbajos2 = aie.restassc;
                            totalIEparte3Alinea1IEContry = aie.totalIEparte3Alinea1Contry;
                            totalIEparte3Alinea1IEConyu = aie.totalIEparte3Alinea1Conyu;
                            IEDesempleo = aie.IEDesempleo;
                            IEDesempleoConyu = aie.IEDesempleoConyu;
                        }
                        else
                        {
                            // totalIEparte3Alinea1IE is only emptied here. The "1" branch does not
                            // set it, so there it keeps whatever value it already had.
                            totalIEparte3Alinea1IE = "";
                            totalIEparte3Alinea1IEContry = aie.totalIEparte3Alinea1Contry;
                            totalIEparte3Alinea1IEConyu = "";
                            IEingresospensionadosbajos = aie.restass;
                            IEingresospensionadosbajos2 = aie.restassc;
                            IEDesempleo = aie.IEDesempleo;
                        }


                        ingresodenegosiosyexentosparacredtrab = aie.ingresodenegosiosyexentosparacredtrab;
                        ingresodenegosiosyexentosparacredtrabc = aie.ingresodenegosiosyexentosparacredtrabc;
                        ingresosumarrcreditotrab = aie.ingresosumarcreditotrab;
                        ingresosumarrcreditotrabc = aie.ingresosumarcreditotrabc;

                        ingresosumarrcreditotrabsinrebolsos = aie.ingresosumarrcreditotrabsinrebolsos;
                        ingresosumarrcreditotrabsinrebolsosc = aie.ingresosumarrcreditotrabsinrebolsosc;

                        calculadoralineaporcientodescuento = aie.calculadoralineaporcientodescuento;
                        calculadoralineaporcientodescuentoC = aie.calculadoralineaporcientodescuentoC;

                        PensionesExentasIE = aie.PensionesExentasIE;
                        PensionesExentasIECony = aie.PensionesExentasIECony;
                        ingreexejobenes = aie.ingreexejobenes;
                        ingreexejobenesc = aie.ingreexejobenesc;
                        // Only the hidden instance is closed. Its values have already been copied,
                        // so the closing does not affect them.
                        if (sylentetrue) aie.Close();
                        // Each value is read as a double and added up, with the contry basic total
                        // and the contry line total counted twice. Example: with everything empty
                        // except IErembolsosnegocioscontry at "1200", sum is 1200, so checkBox6 is
                        // checked and checkBox4 cleared.
                        sum = sum + c.tranformacadeadouble(CanIEparachekearajustegradualtotexensionbContry);
                        sum = sum + c.tranformacadeadouble(CanIEparachekearajustegradualtotexensionbConyu);
                        sum = sum + c.tranformacadeadouble(totalIEparte3Alinea1IE);
                        sum = sum + c.tranformacadeadouble(totalcontribbasicaaltIEcontry);
                        sum = sum + c.tranformacadeadouble(totalcontribbasicaaltIEconyu);
                        sum = sum + c.tranformacadeadouble(totalIEparte3Alinea1IEContry);
                        sum = sum + c.tranformacadeadouble(totalIEparte3Alinea1IEConyu);
                        sum = sum + c.tranformacadeadouble(totalcontribbasicaaltIEcontry);
                        sum = sum + c.tranformacadeadouble(totalIEparte3Alinea1IEContry);
                        sum = sum + c.tranformacadeadouble(IErembolsosnegocioscontry);
                        sum = sum + c.tranformacadeadouble(IErembolsosnegociosconyu);
                        // The two boxes are always left in opposite states. A sum of zero or less
                        // checks checkBox4 instead.
                        if (sum > 0)
                        {
                            checkBox6.Checked = true;
                            checkBox4.Checked = false;
                        }
                        else
                        {
                            checkBox4.Checked = true;
                            checkBox6.Checked = false;
                        }
                    }
                    
                }
                catch (Exception)
                {
                    c.trampa(1, "errorcerando"); //"error cerrando forma larga
                }
            }
            else mesagee(5);
        }

        /// <summary>
        /// In a hidden CO run this holds CO textBox5 plus textBox8.
        /// </summary>
        public long COContribucretenidosal
        {
            get { return _COContribucretenidosal; }
            set { _COContribucretenidosal = value; }
        }

        /// <summary>
        /// Filled from the CO form's textBox47, and its Conyu counterpart from textBox48, in a
        /// hidden CO run.
        /// </summary>
        public string CoIngresoBrutoajust
        {
            get { return _CoIngresoBrutoajust; }
            set { _CoIngresoBrutoajust = value; }
        }

        public string CoIngresoBrutoajustConyu
        {
            get { return _CoIngresoBrutoajustConyu; }
            set { _CoIngresoBrutoajustConyu = value; }
        }

        /// <summary>
        /// Filled from the CO form in a hidden run. Its numeric value is then formatted into
        /// textBox50.
        /// </summary>
        public string ContriDeterminadaInd
        {
            get
            {
                return _ContriDeterminadaInd;
            }
            set
            {
                _ContriDeterminadaInd = value;
            }
        }
        public string ContriDeterminadaIndconyu
        {
            get { return _ContriDeterminadaIndconyu; }
            set { _ContriDeterminadaIndconyu = value; }
        }
        /// <summary>
        /// Holds the CO pension boxes textBox25 and textBox26 added together, as text.
        /// </summary>
        public string PENSIONES
        {
            get { return pensiones; }
            set { pensiones = value; }
        }
        /// <summary>
        /// Builds the CO form and hands it the IE results held in this form's properties, so those
        /// values are only current if anejoieautomatico ran first. Hidden, it loads the CO form,
        /// runs creditotrabajosuma and copies wages, pensions, deductions, Heading and the
        /// determined tax back. Visible, it shows the CO form as an MDI child at the top-left
        /// corner and closes this form. Any exception goes to c.trampa with the tag "errorcerando".
        /// </summary>
        public void anejoCOcontrolrem(bool sylentetrue)//ANEJO CO
        {
            try
            {
                    var esp_AnejoCO = new AnejoCOLargEFILE();
                    esp_AnejoCO.Ano = Ano;
                    esp_AnejoCO.Heading = Heading;
                    
                    esp_AnejoCO.calculadoralineaporcientodescuento = calculadoralineaporcientodescuento;
                    esp_AnejoCO.calculadoralineaporcientodescuentoC= calculadoralineaporcientodescuentoC;

                    esp_AnejoCO.tienef1true = checkBox28.Checked;

                    esp_AnejoCO.Clientid = Clientid;
                    // ResidentePr and ciudadanoUS are only ever set to true here. An unchecked box
                    // leaves the CO form's own value.
                    if (checkBox2.Checked)
                    {
                        esp_AnejoCO.ResidentePr = true;
                    }
                    if (checkBox1.Checked)
                    {
                        esp_AnejoCO.ciudadanoUS = true;
                    }
                    esp_AnejoCO.AnejoXn = checkBox145.Checked;
                    esp_AnejoCO.Medicoa142017Cont = Medicoa142017Cont;
                    esp_AnejoCO.Medicoa142017Yuge = Medicoa142017Yuge;
                    esp_AnejoCO.retirado = checkBox15.Checked;//retirado
                    esp_AnejoCO.inf487creoHAnual = inf487creoHAnual;
                    esp_AnejoCO.datasalidasyactivado = datasalidasyactivado;
                    esp_AnejoCO.Registradotrue = Registradotrue;
                    esp_AnejoCO.Servidor = Servidor;
                    esp_AnejoCO.EfileConfirmado = EfileConfirmado;
                    esp_AnejoCO.AportacionesSistemasgubernamentalesPensionesORretiro7 = AportacionesSistemasgubernamentalesPensionesORretiro7;
                    esp_AnejoCO.AportacionesSistemasgubernamentalesPensionesORretiro7C = AportacionesSistemasgubernamentalesPensionesORretiro7C;

                
                    esp_AnejoCO.autoris = autoris;
                    esp_AnejoCO.MdiParent = this.MdiParent;
                    esp_AnejoCO.estadopersonalfinalano = estadopersonalfinalano;
                    esp_AnejoCO.CanIEparachekearajustegradualtotexensionbContry = CanIEparachekearajustegradualtotexensionbContry;
                    esp_AnejoCO.CanIEparachekearajustegradualtotexensionbConyu = CanIEparachekearajustegradualtotexensionbConyu;
                    esp_AnejoCO.totalcontribbasicaaltIEcontry = totalcontribbasicaaltIEcontry;
                    esp_AnejoCO.totalcontribbasicaaltIEconyu = totalcontribbasicaaltIEconyu;
                    esp_AnejoCO.totalIEparte3Alinea1IEContry = totalIEparte3Alinea1IEContry;
                    esp_AnejoCO.totalIEparte3Alinea1IEConyu = totalIEparte3Alinea1IEConyu;
                    esp_AnejoCO.limiteHypotecIEsinH = limiteHypotecIEsinH;
                    esp_AnejoCO.IErembolsosnegocioscontry = IErembolsosnegocioscontry;
                    esp_AnejoCO.IErembolsosnegociosconyu = IErembolsosnegociosconyu;


                    esp_AnejoCO.silencioso = sylentetrue;
                    esp_AnejoCO.IEDesempleo = IEDesempleo;
                    esp_AnejoCO.IEDesempleoConyu = IEDesempleoConyu;
                    // The out-of-PR amounts are passed only when prorating is checked.
                    if (checkBox5.Checked)
                    {
                        esp_AnejoCO.NesesitaProrateo = true;
                        esp_AnejoCO.IngresofueradePR = textBox91.Text;
                        esp_AnejoCO.IngresofueradePRConyu = textBox92.Text;
                    }
                    if (sylentetrue)
                    {
                        esp_AnejoCO.SoyControlrem = true;
                        esp_AnejoCO.carga();
                        // inf487creoHAnual goes in before carga and is read back afterwards, so
                        // the CO load can change it.
                        inf487creoHAnual = esp_AnejoCO.inf487creoHAnual;
                        hay480a = esp_AnejoCO.hay480a;
                        hay480b = esp_AnejoCO.hay480b;
                        esp_AnejoCO.creditotrabajosuma();
                        GananciaIndustriaoNegocioCtConyCo = esp_AnejoCO.GananciaIndustriaoNegocioCtCony;
                        GananciaIndustriaoNegocioCtCo = esp_AnejoCO.GananciaIndustriaoNegocioCt;
                        IngresoexentoJobenesfedco = esp_AnejoCO.textBox120.Text;
                        ingresosCOaverificarparacreditotrabajo = esp_AnejoCO.SalariosSueldospropinasCt;
                        ingresosCOaverificarparacreditotrabajoCony = esp_AnejoCO.SalariosSueldospropinasCtCony;
                        sueldoscomisionesypropinas = c.tranformacadealong(esp_AnejoCO.textBox6.Text);
                        sueldoscomisionesypropinasConyu = c.tranformacadealong(esp_AnejoCO.textBox7.Text);
                        IngresoSalariosConyuge = esp_AnejoCO.textBox7.Text;
                        sueldosgobiernofederal = c.tranformacadealong(esp_AnejoCO.textBox9.Text);
                        sueldosgobiernofederalConyu = c.tranformacadealong(esp_AnejoCO.textBox10.Text);
                        CoIngresoBrutoajust = esp_AnejoCO.textBox47.Text;
                        CoIngresoBrutoajustConyu = esp_AnejoCO.textBox48.Text;
                        ContriDeterminadaInd = esp_AnejoCO.ContriDeterminadaInd;
                        // Heading is replaced by the CO form's array, so later uses of Heading in
                        // this form see whatever the CO run left in it.
                        Heading = esp_AnejoCO.Heading;
                        long pc = c.tranformacadealong(esp_AnejoCO.textBox25.Text);
                        pc += c.tranformacadealong(esp_AnejoCO.textBox26.Text);
                        PENSIONES = pc.ToString();
                        // PENSIONESconyug is only ever set to true here. A zero textBox26 leaves
                        // any earlier true value in place.
                        if (c.tranformacadealong(esp_AnejoCO.textBox26.Text) > 0)
                            PENSIONESconyug = true;
                        pc = c.tranformacadealong(ContriDeterminadaInd);
                        textBox50.Text = c.FormatNumeroComayCent(pc.ToString(), 8);

                        COContribucretenidosal = c.tranformacadealong(esp_AnejoCO.textBox5.Text);
                        COContribucretenidosal += c.tranformacadealong(esp_AnejoCO.textBox8.Text);
                        // The K, L, M and N totals are added. Example: K 100, L 0, M 250, N 50
                        // give "400".
                        pc = c.tranformacadealong(esp_AnejoCO.DeducioneskT);
                        pc += c.tranformacadealong(esp_AnejoCO.DeducionesLT);
                        pc += c.tranformacadealong(esp_AnejoCO.DeducionesMT);
                        pc += c.tranformacadealong(esp_AnejoCO.DeducionesNT);
                        DeducionesTotalCO = pc.ToString();

                        pc = c.tranformacadealong(esp_AnejoCO.DeducioneskCONYUT);
                        pc += c.tranformacadealong(esp_AnejoCO.DeducionesLConyuT);
                        pc += c.tranformacadealong(esp_AnejoCO.DeducionesMconyT);
                        pc += c.tranformacadealong(esp_AnejoCO.DeducionesNconyT);
                        DeducionesTotalCOyuge = pc.ToString();

                    }
                    else
                    {
                        esp_AnejoCO.SoyControlrem = false;
                        // This form is closed right after the CO form is shown, so control passes
                        // to the CO form.
                        esp_AnejoCO.Show();
                        esp_AnejoCO.Top = 0;
                        esp_AnejoCO.Left = 0;
                        Close();
                    }
                    
                    // In the visible path these are read right after Show, so they hold what the
                    // CO form had on opening, before the user edits anything.
                    IngresoexentoJobenesfedco = esp_AnejoCO.textBox120.Text;
                    DeducionesMAmbos = esp_AnejoCO.DeducionesMAmbos;
                    DeducionesLAmbos = esp_AnejoCO.DeducionesLAmbos;
                    DeducioneskAmbos = esp_AnejoCO.DeducioneskAmbos;
                    if (sylentetrue)
                    {
                        esp_AnejoCO.Close();
                    }
            }
            catch (Exception)
            {
                c.trampa(1,"errorcerando");
            }
        }

        private void linkLabel1_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            // An empty estadopersonalfinalano calls mesagee(5) and skips both branches.
            if (estadopersonalfinalano != "")
            {
                if (!anejx)
                {
                    var forme = new FormFavorEsperer { MdiParent = MdiParent };
                    forme.Show();
                    // A2 runs shown to the user while the wait form is up, and the wait form is
                    // stopped only after A2 returns.
                    anejoA2auto(false);
                    forme.parar();
                }
                // With anejx set, A2 is not run and both labels get the same notice text instead.
                if (anejx)
                {
                
                label151.Text = "PLANILLA CON ANEJO X Sin CO No USA A2";
                label146.Text = label151.Text;
                }
            }
            else mesagee(5);
          
        }
    }
}
