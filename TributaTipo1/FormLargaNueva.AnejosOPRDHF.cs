/*
 * Runs the return's supporting schedules from this long form and copies their totals back into it.
 * Each helper builds a schedule form and passes it the client, year, server, status and the
 * amounts it needs from this form. It then either shows that form modally or loads and totals it
 * without showing it, and writes the results into this form's text boxes and fields. Link-label
 * handlers chain the helpers in a fixed order, calling suma() between steps, because later
 * schedules read boxes that earlier ones fill. For example, anejoH writes textBox22 and anejoP
 * writes textBox45, and anejoO reads both. The anejo O, P, H and F helpers and the Form4806
 * loaders catch exceptions and report them through herramientas.trampa, so any box written before
 * a failure keeps its new value.
 */
using System;
using System.ComponentModel;
using System.Windows.Forms;
using automlib;

namespace TributaTipo1
{
    public partial class FormLargaNueva : Form
    {
        #region -------------------------------------helper functions

        /// <summary>
        /// Fills textBox49 and textBox57 from an anejoO form built from this form's values. When
        /// sylentetrue is true the form is shown modally for editing. When it is false the form is
        /// loaded and totalled without being shown, and only if the computed gate amount exceeds
        /// 25000. Returns true when it finishes, or false after reporting an exception; the callers
        /// in this file discard the result.
        /// </summary>
        private bool anejoOautomatico(bool sylentetrue)
        {
            try
            {

                if (sylentetrue == true)
                {
                    anejoO framemanjeocarga = new anejoO();
                    framemanjeocarga.Ano = Ano;
                    framemanjeocarga.UsarCO = UsarCO;
                    framemanjeocarga.EfileConfirmado = EfileConfirmado;
                    framemanjeocarga.Heading = Heading;// provisional
                    framemanjeocarga.lineaquellama = "llp";// para q no salga el mensaje se cambio asi
                    framemanjeocarga.Clientid = Clientid;
                    framemanjeocarga.ingresocbaJ = DeducionesJ;
                    // The counter sets the flag on anejoO only when the field here is true.
                    // Nothing sets it to false, so a false field leaves whatever value anejoO
                    // starts with.
                    int cuantos = 0;
                    if (Medicoa142017Cont == true)
                    {
                        cuantos += 1;

                    }
                    if (cuantos > 0)
                    {
                        framemanjeocarga.Medicoa142017Cont = true;
                    }
                    cuantos = 0;
                    if (Medicoa142017Yuge == true)
                    {
                        cuantos += 1;

                    }
                    if (cuantos > 0)
                    {
                        framemanjeocarga.Medicoa142017Yuge = true;
                    }
                    framemanjeocarga.estadopersonalfinalano = estadopersonalfinalano;
                    // contribuciones and CreditContrybEstadosUnidos receive the raw text of
                    // textBox46 and textBox47, not a parsed or reformatted value.
                    framemanjeocarga.contribuciones = textBox46.Text;
                    framemanjeocarga.CreditContrybEstadosUnidos = textBox47.Text;
                    framemanjeocarga.ingresocbak = Deducionesk;
                    framemanjeocarga.DeducionesL = DeducionesL;
                    framemanjeocarga.DeducionesM = DeducionesM;
                    framemanjeocarga.DeducionesN = DeducionesN;
                    framemanjeocarga.totalcontribbasicaaltIEcontry = totalcontribbasicaaltIEcontry;
                    framemanjeocarga.totalcontribbasicaaltIEconyu = totalcontribbasicaaltIEconyu;
                    // Other income for anejoO is the sum of eighteen boxes. textBox5 and textBox9
                    // come from anejoDllamar; textBox10, 12, 13, 14, 21, 55 and 283 from
                    // anejoFautomatico; textBox22 from anejoHautomatico; and textBox29 from
                    // anejoRllamar. Those helpers must run before this one for the sum to be
                    // current.
                    Int64 Otrosingresos = herramientas.tranformacadealong(textBox5.Text);
                    Otrosingresos += herramientas.tranformacadealong(textBox9.Text);
                    Otrosingresos += herramientas.tranformacadealong(textBox10.Text);
                    Otrosingresos += herramientas.tranformacadealong(textBox12.Text);
                    Otrosingresos += herramientas.tranformacadealong(textBox13.Text);
                    Otrosingresos += herramientas.tranformacadealong(textBox14.Text);
                    Otrosingresos += herramientas.tranformacadealong(textBox21.Text);
                    Otrosingresos += herramientas.tranformacadealong(textBox22.Text); // Debe ser la Q Del A15
                    Otrosingresos += herramientas.tranformacadealong(textBox27.Text);
                    Otrosingresos += herramientas.tranformacadealong(textBox28.Text); 
                    Otrosingresos += herramientas.tranformacadealong(textBox29.Text); 
                    Otrosingresos += herramientas.tranformacadealong(textBox55.Text); // A24e
                    Otrosingresos += herramientas.tranformacadealong(textBox38.Text); // A27
                    Otrosingresos += herramientas.tranformacadealong(textBox31.Text);// ganacia por venta de negocio
                    Otrosingresos += herramientas.tranformacadealong(textBox283.Text); // 26-2020
                    Otrosingresos += herramientas.tranformacadealong(textBox6.Text); // valor contable de las exenciones propiedades aqui ya esta restado el valor de dispuesto
                    Otrosingresos += herramientas.tranformacadealong(textBox293.Text); // line 29 otros income 
                    Otrosingresos += herramientas.tranformacadealong(textBox307.Text);// di videndo exenta  2020
                    // When textBox16 and textBox36 parse to the same value, the whole other-income
                    // sum is replaced by 0. For example, 40000 in both sends 0 even if the boxes
                    // above add up to 12000.
                    if (herramientas.tranformacadealong(textBox16.Text) == herramientas.tranformacadealong(textBox36.Text))
                    {
                        Otrosingresos = 0;
                    }
                    framemanjeocarga.Otrosingresos = herramientas.FormatNumeroComayCent(Otrosingresos.ToString(), 8);
                    framemanjeocarga.Deduciones = textBox42.Text;
                    // Ajustegradual is the text of textBox45, which anejoPautomatico writes.
                    // anejoP must therefore run before this step, or anejoO receives the previous
                    // adjustment.
                    framemanjeocarga.Ajustegradual = textBox45.Text;
                    framemanjeocarga.soydiag = true;
                    framemanjeocarga.Servidor = Servidor;
                    // SoyAutomatico is false on this interactive path; the hidden path below sets
                    // it to true before loading the form.
                    framemanjeocarga.SoyAutomatico = false;
                    // ShowDialog blocks until the user closes anejoO. Its results are then read
                    // from the same form object.
                    framemanjeocarga.ShowDialog(this);
                    textBox49.Text = herramientas.FormatNumeroComayCent(framemanjeocarga.exportarco1, 8);
                    // For status "1", textBox57 takes the combined credit only when UsarCO is not
                    // true; with UsarCO true the box keeps its previous value. Any other status
                    // takes the individual credit.
                    if (Estadopersonalfinalano == "1")
                    {
                        if (UsarCO != true)
                        {
                            //soyconyunge
                            textBox57.Text = herramientas.FormatNumeroComayCent(framemanjeocarga.CreditocontribreclamableconanoantAmbos.ToString(), 8);
                        }

                    }
                    else
                    {
                        textBox57.Text = herramientas.FormatNumeroComayCent(framemanjeocarga.Creditocontribreclamableconanoant.ToString(), 8);
                    }


                }
               
                else
                {
                    // The hidden run first decides whether anejoO is needed at all. It starts from
                    // textBox36 only when that is positive, so a negative value counts as 0. It
                    // adds the K, L, M, N and J amounts and totalcontribbasicaaltIEcontry, then
                    // subtracts textBox42.
                    bool Siguelalinea = false;
                    Int64 Otrosingresos = 0;
                    if (herramientas.tranformacadealong(textBox36.Text) > 0)
                    {
                        Otrosingresos = herramientas.tranformacadealong(textBox36.Text);
                    }
                    Otrosingresos += herramientas.tranformacadealong(Deducionesk);
                    Otrosingresos += herramientas.tranformacadealong(DeducionesL);
                    Otrosingresos += herramientas.tranformacadealong(DeducionesM);
                    Otrosingresos += herramientas.tranformacadealong(DeducionesN);
                    Otrosingresos += herramientas.tranformacadealong(DeducionesJ);
                    Otrosingresos += herramientas.tranformacadealong(totalcontribbasicaaltIEcontry);
                    Otrosingresos -= herramientas.tranformacadealong(textBox42.Text);

                    // Example: textBox36 of 20000, DeducionesK of 8000, the others 0, and
                    // textBox42 of 2000 give 26000, which is above 25000, so anejoO runs. At
                    // exactly 25000 it is skipped, and textBox49 and textBox57 are left untouched.
                    if (Otrosingresos > 25000)
                    {
                        Siguelalinea = true;
                    }

                    if (Siguelalinea == true)
                    {
                        anejoO framemanjeocarga = new anejoO();
                        framemanjeocarga.Ano = Ano;
                        framemanjeocarga.UsarCO = UsarCO;
                        framemanjeocarga.EfileConfirmado = EfileConfirmado;
                        framemanjeocarga.Heading = Heading;// provisional
                        framemanjeocarga.lineaquellama = "llp";// para q no salga el mensaje se cambio asi
                        framemanjeocarga.Clientid = Clientid;

                        framemanjeocarga.estadopersonalfinalano = estadopersonalfinalano;
                        framemanjeocarga.contribuciones = textBox46.Text;
                        framemanjeocarga.CreditContrybEstadosUnidos = textBox47.Text;
                        framemanjeocarga.ingresocbak = Deducionesk;
                        framemanjeocarga.ingresocbaJ = DeducionesJ;
                        framemanjeocarga.DeducionesL = DeducionesL;
                        framemanjeocarga.DeducionesM = DeducionesM;
                        framemanjeocarga.DeducionesN = DeducionesN;
                        framemanjeocarga.totalcontribbasicaaltIEcontry = totalcontribbasicaaltIEcontry;
                        framemanjeocarga.totalcontribbasicaaltIEconyu = totalcontribbasicaaltIEconyu;

                        // The gate total is discarded here. Otrosingresos is rebuilt from the same
                        // eighteen-box sum the dialog path sends, including the
                        // textBox16/textBox36 override to 0.
                        Otrosingresos = herramientas.tranformacadealong(textBox5.Text);
                        Otrosingresos += herramientas.tranformacadealong(textBox9.Text);
                        Otrosingresos += herramientas.tranformacadealong(textBox10.Text);
                        Otrosingresos += herramientas.tranformacadealong(textBox12.Text);
                        Otrosingresos += herramientas.tranformacadealong(textBox13.Text);
                        Otrosingresos += herramientas.tranformacadealong(textBox14.Text);
                        Otrosingresos += herramientas.tranformacadealong(textBox21.Text);
                        Otrosingresos += herramientas.tranformacadealong(textBox22.Text); // Debe ser la Q Del A15
                        Otrosingresos += herramientas.tranformacadealong(textBox27.Text);
                        Otrosingresos += herramientas.tranformacadealong(textBox28.Text);
                        Otrosingresos += herramientas.tranformacadealong(textBox29.Text);
                        Otrosingresos += herramientas.tranformacadealong(textBox55.Text); // A24e
                        Otrosingresos += herramientas.tranformacadealong(textBox38.Text); // A27
                        Otrosingresos += herramientas.tranformacadealong(textBox31.Text);// ganacia por venta de negocio
                        Otrosingresos += herramientas.tranformacadealong(textBox283.Text); // 26-2020
                        Otrosingresos += herramientas.tranformacadealong(textBox6.Text); // valor contable de las exenciones propiedades aqui ya esta restado el valor de dispuesto
                        Otrosingresos += herramientas.tranformacadealong(textBox293.Text); // line 29 otros income 
                        Otrosingresos += herramientas.tranformacadealong(textBox307.Text);// di videndo exenta  2020
                        if (herramientas.tranformacadealong(textBox16.Text) == herramientas.tranformacadealong(textBox36.Text))
                        {
                            Otrosingresos = 0;
                        }
                        
                        framemanjeocarga.Otrosingresos = herramientas.FormatNumeroComayCent(Otrosingresos.ToString(), 8);
                        framemanjeocarga.Deduciones = textBox42.Text;
                        framemanjeocarga.Ajustegradual = textBox45.Text;
                        framemanjeocarga.soydiag = true;
                        framemanjeocarga.Servidor = Servidor;
                        framemanjeocarga.SoyAutomatico = true;
                        // carga, suma and sumaparaexpo are called in that order before exportarco1
                        // and the credit properties are read. The form is never shown and is
                        // closed at the end.
                        framemanjeocarga.carga();
                        framemanjeocarga.suma();
                        framemanjeocarga.sumaparaexpo();
                        textBox49.Text = herramientas.FormatNumeroComayCent(framemanjeocarga.exportarco1, 8);
                        if (Estadopersonalfinalano == "1")
                        {
                            if (UsarCO != true)
                            {
                                //soyconyunge
                                textBox57.Text = herramientas.FormatNumeroComayCent(framemanjeocarga.CreditocontribreclamableconanoantAmbos.ToString(), 8);
                            }

                        }
                        else
                        {
                            textBox57.Text = herramientas.FormatNumeroComayCent(framemanjeocarga.Creditocontribreclamableconanoant.ToString(), 8);
                        }

                        framemanjeocarga.Close();
                    }
                }
                return true;
            }
            catch (Exception)
            {
                // This catch covers both paths, including exceptions raised inside anejoO. If
                // textBox49 was written before the failure, it keeps its new value.
                herramientas.trampa("Error Trate de nuevo p");
                return false;
            }
        }

        /// <summary>
        /// Runs anejoP interactively, then anejoO hidden, then recomputes totals. The order matters
        /// because anejoP writes textBox45, which anejoO receives as Ajustegradual. An empty
        /// estadopersonalfinalano stops the run and shows message 5 instead.
        /// </summary>
        private void linkLabel37_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            if (estadopersonalfinalano != "")
            {
                anejoPautomatico(true);
                anejoOautomatico(false);
                suma();
            }
            else
            {
                mesagee(5);
            }
        }


        /// <summary>
        /// Fills textBox45 from anejoP's exportarco1 and does nothing at all when UsarCO is true.
        /// With sylentetrue true the form is shown modally. With false it runs hidden, and only
        /// when textBox43 parses to at least 500000. Exceptions are reported with their stack
        /// trace, and textBox45 keeps its last value.
        /// </summary>
        private void anejoPautomatico(bool sylentetrue)
        {
            try
            {
                if (UsarCO != true)
                {
                    if (sylentetrue == true)
                    {
                        Int64 Ingresoanco = 0;
                        anejoP marquitos = new anejoP();
                        marquitos.EfileConfirmado = EfileConfirmado;
                        marquitos.formalarga = true;
                        marquitos.Servidor = Servidor;
                        marquitos.soydiag = true;
                        if (checkBox21.Checked)
                        {
                            // With checkBox21 checked, ingresoneto takes whichever of textBox43
                            // and ingresonetodelA2 is larger by parsed value, but passes that
                            // box's original string. For example, 30000 against 45000 passes
                            // ingresonetodelA2. A tie, or an unchecked box, passes textBox43.
                            if (herramientas.tranformacadealong(textBox43.Text) < herramientas.tranformacadealong(ingresonetodelA2))
                            {
                                marquitos.ingresoneto = ingresonetodelA2;
                            }
                            else
                            {
                                marquitos.ingresoneto = textBox43.Text;
                            }
                        }
                        else
                        {
                            marquitos.ingresoneto = textBox43.Text;
                        }
                        marquitos.Clientid = Clientid;

                        // This inner test repeats the outer one, so inside this branch
                        // UsarAutomatico is always set false.
                        if (sylentetrue == true)
                        {
                            marquitos.UsarAutomatico = false;
                        }

                        marquitos.UsarCO = UsarCO;
                        // EXENCIONesvarias receives the sum of textBox39, 40 and 41 as a plain
                        // integer string, not run through FormatNumeroComayCent like the values
                        // written to text boxes.
                        Ingresoanco = herramientas.tranformacadealong(textBox39.Text);
                        Ingresoanco += herramientas.tranformacadealong(textBox40.Text);
                        Ingresoanco += herramientas.tranformacadealong(textBox41.Text);
                        marquitos.EXENCIONesvarias = Ingresoanco.ToString();
                        marquitos.estadopersonalfinalano = estadopersonalfinalano;
                        // Each medical flag on anejoP becomes true when either the form field or
                        // its checkbox is set. checkBox279 pairs with Medicoa142017Cont, and
                        // checkBox280 pairs with Medicoa142017Yuge. Neither flag is ever set false
                        // here.
                        int cuantos = 0;
                        if (Medicoa142017Cont == true)
                        {
                            cuantos += 1;

                        }
                        if (checkBox279.Checked)
                        {
                            cuantos += 1;
                        }
                        if (cuantos > 0)
                        {
                            marquitos.Medicoa142017Cont = true;
                        }
                        cuantos = 0;
                        if (Medicoa142017Yuge == true)
                        {
                            cuantos += 1;

                        }
                        if (checkBox280.Checked)
                        {
                            cuantos += 1;

                        }
                        if (cuantos > 0)
                        {
                            marquitos.Medicoa142017Yuge = true;
                        }
                        marquitos.ShowDialog(this);
                        // textBox45 is overwritten with exportarco1 whenever the dialog closes,
                        // whether or not the user changed anything in it.
                        textBox45.Text = herramientas.FormatNumeroComayCent(marquitos.exportarco1, 8);
                    }
                    else
                    {
                        // Example gate: textBox43 of 499999 skips anejoP entirely and leaves
                        // textBox45 unchanged; 500000 or more runs it.
                        Int64 Ingresoanco = herramientas.tranformacadealong(textBox43.Text);
                        if (Ingresoanco >= 500000)
                        {
                            // Ingresoanco is reset here and reused below as the exemptions sum.
                            Ingresoanco = 0;
                            anejoP marquitos = new anejoP();
                            marquitos.EfileConfirmado = EfileConfirmado;
                            marquitos.formalarga = true;
                            marquitos.Servidor = Servidor;
                            marquitos.soydiag = true;
                            int cuantos = 0;
                            if (Medicoa142017Cont == true)
                            {
                                cuantos += 1;

                            }
                            if (checkBox279.Checked)
                            {
                                cuantos += 1;

                            }
                            if (cuantos > 0)
                            {
                                marquitos.Medicoa142017Cont = true;
                            }
                            cuantos = 0;
                            if (Medicoa142017Yuge == true)
                            {
                                cuantos += 1;

                            }
                            if (checkBox280.Checked)
                            {
                                cuantos += 1;

                            }
                            if (cuantos > 0)
                            {
                                marquitos.Medicoa142017Yuge = true;
                            }
                            if (checkBox21.Checked)
                            {
                                // usara2contry is set only on this hidden path, when checkBox21 is
                                // checked; the interactive path never sets it.
                                marquitos.usara2contry = true;
                                if (herramientas.tranformacadealong(textBox43.Text) < herramientas.tranformacadealong(ingresonetodelA2))
                                {
                                    marquitos.ingresoneto = ingresonetodelA2;
                                }
                                else
                                {
                                    marquitos.ingresoneto = textBox43.Text;
                                }
                            }
                            else
                            {
                                marquitos.ingresoneto = textBox43.Text;
                            }
                            marquitos.Clientid = Clientid;
                            marquitos.UsarAutomatico = true;
                            marquitos.UsarCO = UsarCO;
                            Ingresoanco = herramientas.tranformacadealong(textBox39.Text);
                            Ingresoanco += herramientas.tranformacadealong(textBox40.Text);
                            Ingresoanco += herramientas.tranformacadealong(textBox41.Text);
                            marquitos.EXENCIONesvarias = Ingresoanco.ToString();
                            marquitos.estadopersonalfinalano = estadopersonalfinalano;
                            // Here the order is carga then guarda before exportarco1 is read.
                            // Unlike anejoO's hidden run, neither suma nor sumaparaexpo is called.
                            marquitos.carga();
                            marquitos.guarda();
                            textBox45.Text = herramientas.FormatNumeroComayCent(marquitos.exportarco1, 8);
                            marquitos.Close();
                        }
                    }

                }
            }
            catch (Exception errorAnejoP)
            {
                herramientas.trampa("Error Trate de nuevo A" + errorAnejoP.StackTrace);
            }
        }

        
        /// <summary>
        /// Opens anejoR interactively and then sets Flagdecreditotrabajo. Without a personal status
        /// it shows message 5 and leaves the flag alone.
        /// </summary>
        private void linkLabel14_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            if (estadopersonalfinalano != "")
            {
                anejoRllamar(false);
                Flagdecreditotrabajo = true;
            }
            else
            {
                mesagee(5);
            }
        }
        /// <summary>
        /// Fills textBox29 and textBox350 from an AnejoR2020 form set up with TipoPlanilla 1 and
        /// with textBox28 as Ingresonetoformlarga. With sylentetrue false the form is shown
        /// modally; with true it runs carga and sumaparaexpo hidden. Both paths read the same
        /// totals and end with suma. There is no try/catch here, so a failure reaches the caller.
        /// textBox29 is also part of anejoO's other-income sum.
        /// </summary>
        private void anejoRllamar(bool sylentetrue)
        {
            automlib.AnejoR2020  AnejoRframe = new automlib.AnejoR2020();
            AnejoRframe.Clientid = Clientid;
            Int64 totalexprtarA = 0;
            AnejoRframe.Heading = Heading;
            AnejoRframe.UsarCO = UsarCO;
            AnejoRframe.estadopersonalfinalano = estadopersonalfinalano;
            AnejoRframe.EfileConfirmado = EfileConfirmado;
            AnejoRframe.TipoPlanilla = 1;
            AnejoRframe.Servidor = Servidor;
            AnejoRframe.Ingresonetoformlarga = textBox28.Text;

            if (sylentetrue == false)
            {
                AnejoRframe.ShowDialog(this);
                totalexprtarA = 0;
                // Status "1" reads the A totals for both the net and gross boxes. Any other
                // status, including an empty one, reads the CONTRY net total and the plain gross
                // total.
                if (estadopersonalfinalano == "1")
                {
                    totalexprtarA += herramientas.tranformacadealong(AnejoRframe.sumadetodoslosanejosaexpotrtarA);
                }
                else
                {
                    totalexprtarA += herramientas.tranformacadealong(AnejoRframe.sumadetodoslosanejosaexpotrtarCONTRY);
                }

                
                textBox29.Text = herramientas.FormatNumeroComayCent(totalexprtarA.ToString(), 8);
                if (estadopersonalfinalano == "1")
                {
                    textBox350.Text = herramientas.FormatNumeroComayCent(AnejoRframe.sumadetodoslosanejosaexpotrtarBrutoA.ToString(), 8);
                }
                else
                {
                    textBox350.Text = herramientas.FormatNumeroComayCent(AnejoRframe.sumadetodoslosanejosaexpotrtarBruto.ToString(), 8);
                }
            }
            else
            {
                AnejoRframe.carga();
                AnejoRframe.sumaparaexpo();
                totalexprtarA = 0;

                if (estadopersonalfinalano == "1")
                {
                    totalexprtarA += herramientas.tranformacadealong(AnejoRframe.sumadetodoslosanejosaexpotrtarA);
                }
                else
                {
                    totalexprtarA += herramientas.tranformacadealong(AnejoRframe.sumadetodoslosanejosaexpotrtarCONTRY);
                }

                textBox29.Text = herramientas.FormatNumeroComayCent(totalexprtarA.ToString(), 8);

                if (estadopersonalfinalano == "1")
                {
                    textBox350.Text = herramientas.FormatNumeroComayCent(AnejoRframe.sumadetodoslosanejosaexpotrtarBrutoA.ToString(), 8);
                }
                else
                {
                    textBox350.Text = herramientas.FormatNumeroComayCent(AnejoRframe.sumadetodoslosanejosaexpotrtarBruto.ToString(), 8);
                }
            }
            // suma runs after either path, so the form totals include the new textBox29 and
            // textBox350.
            suma();
        }

        private void linkLabel28_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            anejoT(false, false);
        }
       

        /// <summary>
        /// Shows a wait form, then runs D interactively and then A2 and B with true, calling suma
        /// after each step so each one sees the totals left by the one before. parar is called on
        /// the wait form once all three finish.
        /// </summary>
        private void linkLabel15_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            int revisaanejobtrn330 = 0;
            if (revisaanejobtrn330 > 0)
            {
                MessageBox.Show("PRONTO NO DISPONIBLE TODAVIA.  ");
            }
            if (revisaanejobtrn330 == 0)
            {
                         FormFavorEsperer Progresoespera = new FormFavorEsperer();
                         // Application.DoEvents lets the wait form paint before the schedule work
                         // runs on the UI thread.
                         Progresoespera.MdiParent = MdiParent; Progresoespera.Show(); Application.DoEvents();
                        
                            anejoDllamar("");
                        suma();
                        anejoA2auto(true);
                        suma();
                        AnejoBautomat(true);
                        suma();
                        Progresoespera.parar(); 

                Flagdecreditotrabajo = true;
            }
        }
        /// <summary>
        /// Fills textBox5 and textBox9 from an AnejoDnuevo form shown modally. Both boxes are part
        /// of anejoO's other-income sum.
        /// </summary>
        private void anejoDllamar(string porlinea)
        {
            AnejoDnuevo AnejoDframe = new AnejoDnuevo();
            AnejoDframe.Ano = Ano;
            AnejoDframe.UsarCO = UsarCO;
            AnejoDframe.Clientid = Clientid;
            AnejoDframe.Servidor = Servidor;
            AnejoDframe.estadopersonalfinalano = estadopersonalfinalano;
            AnejoDframe.EfileConfirmado = EfileConfirmado;
            AnejoDframe.nesesitaAnejoF1 = nesesitaAnejoF1;
            AnejoDframe.Heading = Heading;
            AnejoDframe.residentefinalano = checkBox2.Checked;
            // VentaActivos is true when any of the five VentaActivospor flags is set. For example,
            // only VentaActivosporM true gives activo 1 and true; all five false gives false.
            int activo = 0;
            if (VentaActivosporK == true)
            {
                activo += 1;
            }
            if (VentaActivosporL == true)
            {
                activo += 1;
            }
            if (VentaActivosporM == true)
            {
                activo += 1;
            }
            if (VentaActivosporN == true)
            {
                activo += 1;
            }
            if (VentaActivosporJ == true)
            {
                activo += 1;
            }
            if (activo > 0)
            {
                AnejoDframe.VentaActivos = true;
            }
            else
            {
                AnejoDframe.VentaActivos = false;
            }

            AnejoDframe.ShowDialog(this);
            // textBox5 is read from the AnejoDnuevo form's own textBox63 control after the dialog
            // closes. It therefore depends on that control's name and on the form object still
            // holding its values.
            textBox5.Text = herramientas.FormatNumeroComayCent(AnejoDframe.textBox63.Text, 8);
            textBox9.Text = herramientas.FormatNumeroComayCent(AnejoDframe.salidaaD, 8);
        }

        /// <summary>
        /// Full recalculation behind a wait form: H hidden, then A and IE with true, then P and O
        /// hidden, with suma between steps. P and O come last because they read boxes the earlier
        /// steps fill: H writes textBox22 into anejoO's sum, and P's textBox45 goes to anejoO as
        /// Ajustegradual. Without a personal status it only writes a reminder to label151 and
        /// label146.
        /// </summary>
        private void linkLabel9_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            if (estadopersonalfinalano != "")
            {
                  int calcularybloquesn = 1;
                  FormFavorEsperer Progresoespera = new FormFavorEsperer();
                  Progresoespera.MdiParent = MdiParent; Progresoespera.Show(); Application.DoEvents();

                if (calcularybloquesn != 0)
                {
                    anejoHautomatico(true);
                    suma();
                    anejoaautomatico(true);
                    anejoieautomatico(true);
                    suma();
                    suma();
                    // anejoPautomatico(false) does work only when textBox43 is at least 500000,
                    // and anejoOautomatico(false) only when its gate exceeds 25000. Either may
                    // therefore leave its output box unchanged.
                    anejoPautomatico(false);
                    anejoOautomatico(false);
                }
                else
                {
                    Cantydaexentap2l8Conyuge = "";
                    Cantydaexentap2l8 = "";
                    mesagee(9);
                }
                suma();
                suma();
                Progresoespera.parar();
                Flagdecreditotrabajo = true;
            }
            else
            {
                label151.Text = "RECUERDE SELECCIONAR EL ESTADO PERSONAL.";
                label146.Text = "RECUERDE SELECCIONAR EL ESTADO PERSONAL.";
            }
        }


        #endregion



        #region ---------- calculos de la suma total final

        
        /// <summary>
        /// Pension income received from schedule H, stored in the field _Ingresopension.
        /// </summary>
        public Int64 Ingresopension
        {
            get
            {
                return _Ingresopension;
            }
            set
            {
                _Ingresopension = value;
            }
        }
        /// <summary>
        /// Backed by _IngresopensuionYu. anejoHautomatico sets it from the anejoH form's property
        /// of the same name.
        /// </summary>
        public Int64 IngresopensuionYu
        {
            get
            {
                return _IngresopensuionYu;
            }
            set
            {
                _IngresopensuionYu = value;
            }
        }
        // Anejo h parte II
        private void anejoHautomatico(bool sylentetru)
        {
            // Copies anejoH results into this form's fields, textBox22 and the credit arrays. With
            // sylentetru false the dialog is shown; with true, cargaexp and sumaparaexpoExp run
            // hidden and the form is closed after its values are read. The copies happen one after
            // another, so an exception partway leaves the earlier fields updated and reports only
            // the exception message.
            try
            {
                string miconta = "";
                anejoH pasarelaH = new anejoH();
                
                pasarelaH.estadopersonalfinalano = estadopersonalfinalano;
                pasarelaH.Heading = Heading;
                pasarelaH.datasalidasyactivado = datasalidasyactivado;
                pasarelaH.Ano = Ano;
                pasarelaH.Clientid = Clientid;
                pasarelaH.lineaquellama = "forma corta";
                pasarelaH.formalarga = true;
                pasarelaH.Diaplanilla = miconta;
                pasarelaH.Servidor = Servidor;
                pasarelaH.soydiag = true;
                pasarelaH.EfileConfirmado = EfileConfirmado;
                if (sylentetru == false)
                {
                    pasarelaH.ShowDialog(this);
                }
                  
                if (sylentetru == true)
                {
                    pasarelaH.cargaexp();
                    pasarelaH.sumaparaexpoExp();
                }
                // These values feed later steps. textBox22 is part of anejoO's other-income sum,
                // and the two exempt amounts are stored as strings, not formatted numbers.
                inf487creoHAnual = pasarelaH.inf487creoHAnual;
                anualparaIcreditotrabajo7AnejoHc = pasarelaH.anualsumalínea7PartIIAnejoHCréditoporTrabajo;
                anualparaIcreditotrabajo7AnejoHcy = pasarelaH.anualsumalínea7PartIIAnejoHCréditoporTrabajoY;
                IngresopensuionYu = pasarelaH.IngresopensuionYu;
                Ingresopension = pasarelaH.Ingresopension;
                textBox22.Text = pasarelaH.sumadetodoslosanejosaexpotrtar.ToString();
                Cantydaexentap2l8Conyuge = pasarelaH.Cantydaexentap2l8Conyuge.ToString();
                Cantydaexentap2l8 = pasarelaH.Cantydaexentap2l8.ToString();
                if (sylentetru == true)
                {
                    pasarelaH.Close();
                }

                // Slot 22 of the credit arrays holds the line 12 amounts from schedule H: the
                // taxpayer's in singresoscontryparaTrabajo, the spouse's in singresosconyuParacredit.
                // The arrays must have at least 23 elements, or the catch will report an exception
                // here.
                singresoscontryparaTrabajo[22] = pasarelaH.ParaCoAnejoHIndividuoParteIIlínea12Contrib.ToString();

                singresosconyuParacredit[22] = pasarelaH.ParaCoAnejoHIndividuoParteIIlínea12Conyuge.ToString();

            }
            catch (Exception ex)
            {
                herramientas.trampa(1, ex.Message);
            }

        }
        #region -------------------DIFERENTES CHEKBOXES QUE COTROLAN ALGUN CAMBIO
        /// <summary>
        /// The five checkboxes 7, 11, 8, 10 and 26 all pass their sender to estadopersonal, which
        /// receives the control that changed.
        /// </summary>
        private void checkBox7_CheckedChanged(object sender, EventArgs e)
        {
            estadopersonal(sender);
        }
        private void checkBox11_CheckedChanged(object sender, EventArgs e)
        {
            estadopersonal(sender);
        }
        private void checkBox8_CheckedChanged(object sender, EventArgs e)
        {
            estadopersonal(sender);
        }
        private void checkBox10_CheckedChanged(object sender, EventArgs e)
        {
            estadopersonal(sender);
        }
        private void checkBox26_CheckedChanged(object sender, EventArgs e)
        {
            estadopersonal(sender);
        }
        /// <summary>
        /// Checkboxes 12 to 15, 19 and 20 to 22 all pass their sender to cambiacambia.
        /// </summary>
        private void checkBox12_CheckedChanged(object sender, EventArgs e)
        {
            cambiacambia(sender);
        }
        private void checkBox13_CheckedChanged(object sender, EventArgs e)
        {
            cambiacambia(sender);
        }
        private void checkBox14_CheckedChanged(object sender, EventArgs e)
        {
            cambiacambia(sender);
        }
        private void checkBox15_CheckedChanged(object sender, EventArgs e)
        {
            cambiacambia(sender);
        }
        private void checkBox19_CheckedChanged(object sender, EventArgs e)
        {

            cambiacambia(sender);
        }
        private void label106_Click(object sender, EventArgs e)
        {

        }
        #endregion
        /// <summary>
        /// Runs IE interactively, then A with true and suma, then P and O hidden, then
        /// CREDITOPORTRABAJO(true). It sets Flagdecreditotrabajo before the final suma. label151
        /// shows "PROCESANDO" during the schedule steps and is cleared before the credit step.
        /// </summary>
        private void linkLabel10_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            int revisaanejobtrn330 = 0;
            if (revisaanejobtrn330 > 0)
            {
                MessageBox.Show("PRONTO NO DISPONIBLE TODAVIA.  ");
            }
            if (revisaanejobtrn330 == 0)
            {

                label151.Text = "PROCESANDO";
                anejoieautomatico(false);
                anejoaautomatico(true);
                suma();
                anejoPautomatico(false);
                anejoOautomatico(false);
                label151.Text = "";
                CREDITOPORTRABAJO(true);
                Flagdecreditotrabajo = true;
                suma();
            }
        }
        private void checkBox20_CheckedChanged(object sender, EventArgs e)
        {
            cambiacambia(sender);
        }
        private void checkBox21_CheckedChanged(object sender, EventArgs e)
        {
            cambiacambia(sender);
        }
        private void checkBox22_CheckedChanged(object sender, EventArgs e)
        {
            cambiacambia(sender);
        }

        #region  ---------------- POCESSOS VARIOS  auto calc 
        
        /// <summary>
        /// Wraps the autocl field; button1_Click is the toggle that flips it in this file.
        /// </summary>
        public bool autocalcular
        {
            get
            {
                return autocl;
            }
            set
            {
                autocl = value;
            }
        }
        /// <summary>
        /// Toggles auto-calculation. Turning it off labels button1 "MANUAL" and clears ReadOnly on
        /// text boxes. Turning it on labels button1 "AUTO" and runs suma at once to bring the
        /// totals up to date.
        /// </summary>
        private void button1_Click(object sender, EventArgs e)
        {
            if (autocalcular == true)
            {
                button1.Text = "MANUAL";
                autocalcular = false;
                MessageBox.Show("Auto Calc Off");
                // this.Controls holds only the form's direct children. Text boxes inside panels,
                // group boxes or tab pages are not reached by this loop.
                foreach (var control in this.Controls)
                {
                    TextBox caja = control as TextBox;
                    if (caja != null)
                    {
                        caja.ReadOnly = false;
                    }
                }
            }
            else
            {
                button1.Text = "AUTO";
                MessageBox.Show("Auto Calc On");
                autocalcular = true;
                suma();
            }
        }
        #endregion
        private void linkLabel4_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {

        }
        

        /// <summary>
        /// Fills textBox10, 12, 13, 14, 21, 55, 283, 308, 309 and 310 in two stages: ANEJOF first,
        /// then AnejoFF. With silente true both forms are loaded and totalled hidden; with false
        /// both are shown modally. ANEJOF's DistribC, D and E are stored before AnejoFF is built,
        /// because they are passed to it as the diviCol values.
        /// </summary>
        private void anejoFautomatico(bool silente)
        {
            try
            {
                // The three distribution fields and textBox12 are cleared first. If either form
                // throws, they stay at zero or empty instead of keeping values from an earlier
                // run.
                DistribE = 0;
                DistribC = 0;
                DistribD = 0;

                textBox12.Text = "";
                Int64 sumaordenada = 0;
                Int64 sumaotrosprueba = 0;
                Int64 sumaotrosprueba2 = 0;
                ANEJOF anejofr = new ANEJOF();
                anejofr.EfileConfirmado = EfileConfirmado;
                anejofr.Heading = Heading;
                anejofr.Clientid = Clientid;
                anejofr.estadopersonalfinalano = estadopersonalfinalano;
                anejofr.Ano = Ano;
                anejofr.Servidor = Servidor;
                // Both forms take UsarCO from checkBox111, not from the UsarCO field the other
                // helpers use, and take Residente from checkBox2.
                anejofr.UsarCO = checkBox111.Checked;
                anejofr.Residente = checkBox2.Checked;
                if (silente == true)
                {
                    anejofr.carga();
                    anejofr.sumaparaexpo();

                    if (estadopersonalfinalano == "1")
                    {
                        textBox14.Text = herramientas.FormatNumeroComayCent(anejofr.irasaportA.ToString(), 8);
                        textBox13.Text = herramientas.FormatNumeroComayCent(anejofr.totplanesgubA.ToString(), 8);

                        // For status "1" in silent mode, miscellaneous income and qualified plan
                        // distributions are base plus C, the "both" column the dialog path reads.
                        sumaotrosprueba = anejofr.ingresomisel;
                        sumaotrosprueba += anejofr.ingresomiselC;
                        sumaordenada = sumaotrosprueba;

                        sumaotrosprueba = anejofr.DistPlanCompedifyoRetiroCuali;
                        sumaotrosprueba += anejofr.DistPlanCompedifyoRetiroCualiC;

                        textBox55.Text = herramientas.FormatNumeroComayCent(sumaotrosprueba.ToString(), 8);
                        textBox283.Text = herramientas.FormatNumeroComayCent(anejofr.anejofingresoHuracanA.ToString(), 8);

                    }
                    else
                    {
                        // For any other status, the hidden path uses ingresomiselA alone and the
                        // base irasaport, totplanesgub, distribution and hurricane values.
                        sumaotrosprueba = anejofr.ingresomiselA;
                        sumaordenada = sumaotrosprueba;

                        textBox14.Text = herramientas.FormatNumeroComayCent(anejofr.irasaport.ToString(), 8);
                        textBox13.Text = herramientas.FormatNumeroComayCent(anejofr.totplanesgub.ToString(), 8);

                        sumaotrosprueba = anejofr.DistPlanCompedifyoRetiroCuali;
                        textBox55.Text = herramientas.FormatNumeroComayCent(sumaotrosprueba.ToString(), 8);

                        sumaotrosprueba = anejofr.anejofingresoHuracan;
                        textBox283.Text = herramientas.FormatNumeroComayCent(sumaotrosprueba.ToString(), 8);
                    }
                    // textBox310 adds the base, c and a gross miscellaneous amounts from ANEJOF,
                    // and later AnejoFF's gross amount. Status does not change which columns go
                    // into this sum.
                    sumaotrosprueba2 = anejofr.IngresosMiscelAneosbruto;
                    sumaotrosprueba2 += anejofr.IngresosMiscelAneosbrutoc;
                    sumaotrosprueba2 += anejofr.IngresosMiscelAneosbrutoa;
                    DistribC = anejofr.DistribC;
                    DistribD = anejofr.DistribD;
                    DistribE = anejofr.DistribE;
                    anejofr.Close();
                }
                else
                {
                    anejofr.ShowDialog(this);
                    // After the dialog, status "1" reads irasaportA, totplanesgubA, ingresomiselA,
                    // DistPlanCompedifyoRetiroCualiA and anejofingresoHuracanA. Any other status
                    // reads the base columns.
                    if (estadopersonalfinalano == "1")
                    {
                        // sumaotrosprueba is still 0 here, so textBox14 gets irasaportA unchanged.
                        sumaotrosprueba += anejofr.irasaportA;
                        textBox14.Text = herramientas.FormatNumeroComayCent(sumaotrosprueba.ToString(), 8);

                        sumaotrosprueba = anejofr.totplanesgubA;
                        textBox13.Text = herramientas.FormatNumeroComayCent(sumaotrosprueba.ToString(), 8);

                        sumaotrosprueba = 0;

                        sumaotrosprueba += anejofr.ingresomiselA;
                        sumaordenada = sumaotrosprueba;

                        sumaotrosprueba = anejofr.ingresosmiseaNBAA;

                        sumaotrosprueba = anejofr.DistPlanCompedifyoRetiroCualiA;

                        textBox55.Text = herramientas.FormatNumeroComayCent(sumaotrosprueba.ToString(), 8);

                        sumaotrosprueba = anejofr.anejofingresoHuracanA;
                        textBox283.Text = herramientas.FormatNumeroComayCent(sumaotrosprueba.ToString(), 8);

                    }
                    else
                    {
                        sumaotrosprueba = anejofr.anejofingresoHuracan;
                        textBox283.Text = herramientas.FormatNumeroComayCent(sumaotrosprueba.ToString(), 8);

                        textBox14.Text = herramientas.FormatNumeroComayCent(anejofr.irasaport.ToString(), 8);
                        textBox13.Text = herramientas.FormatNumeroComayCent(anejofr.totplanesgub.ToString(), 8);

                        sumaotrosprueba = anejofr.ingresomisel;
                        sumaordenada = sumaotrosprueba;

                        sumaotrosprueba = anejofr.DistPlanCompedifyoRetiroCuali;
                        textBox55.Text = herramientas.FormatNumeroComayCent(sumaotrosprueba.ToString(), 8);
                    }

                    sumaotrosprueba2 = anejofr.IngresosMiscelAneosbruto;
                    sumaotrosprueba2 += anejofr.IngresosMiscelAneosbrutoc;
                    sumaotrosprueba2 += anejofr.IngresosMiscelAneosbrutoa;
                    DistribC = anejofr.DistribC;
                    DistribD = anejofr.DistribD;
                    DistribE = anejofr.DistribE;
                }

                // AnejoFF receives the distribution columns just read from ANEJOF, so this form
                // must be built after the first stage finishes.
                AnejoFF anejofrad = new AnejoFF();
                anejofrad.EfileConfirmado = EfileConfirmado;
                anejofrad.Residente = checkBox2.Checked;
                anejofrad.Heading = Heading;
                anejofrad.Clientid = Clientid;
                anejofrad.estadopersonalfinalano = estadopersonalfinalano;
                anejofrad.Ano = Ano;
                anejofrad.Servidor = Servidor;
                anejofrad.UsarCO = checkBox111.Checked;
                anejofrad.diviColC = DistribC;
                anejofrad.diviColD = DistribD;
                anejofrad.diviColE = DistribE;
                anejofrad.tienef1true = checkBox28.Checked;


                if (silente == true)
                {
                    anejofrad.carga();
                    anejofrad.sumaparaexpo();
                    if (estadopersonalfinalano == "1")
                    {
                        textBox10.Text = herramientas.FormatNumeroComayCent(anejofrad.Intereses.ToString(), 8);
                    }
                    else
                    {
                        textBox10.Text = herramientas.FormatNumeroComayCent(anejofrad.Intereses.ToString(), 8);
                    }


                    // textBox21 ends up as the chosen miscellaneous income plus AnejoFF's
                    // Otrosingresos. Example, hidden with status "1": ingresomisel 1000 and
                    // ingresomiselC 500 give 1500, and Otrosingresos of 200 makes textBox21 1700.
                    sumaordenada += anejofrad.Otrosingresos;
                    textBox12.Text = herramientas.FormatNumeroComayCent(anejofrad.Dividendos.ToString(), 8);
                    anejofrad.Close();
                }
                else
                {
                    anejofrad.ShowDialog(this);
                    textBox10.Text = herramientas.FormatNumeroComayCent(anejofrad.Intereses.ToString(), 8);
                    sumaordenada += anejofrad.Otrosingresos;
                    textBox12.Text = herramientas.FormatNumeroComayCent(anejofrad.Dividendos.ToString(), 8);
                }
                // These three boxes are written after either branch, from properties read on the
                // AnejoFF object.
                textBox308.Text = herramientas.FormatNumeroComayCent(anejofrad.salidaparainteresessingasto.ToString(), 8);
                textBox309.Text = herramientas.FormatNumeroComayCent(anejofrad.Dividendocorpbruto.ToString(), 8);
                textBox21.Text = herramientas.FormatNumeroComayCent(sumaordenada.ToString(), 8);
                sumaotrosprueba2 += anejofrad.IngresosMiscelAneosbruto; // Otros Ingresos Aneo F
                textBox310.Text = herramientas.FormatNumeroComayCent(sumaotrosprueba2.ToString(), 8);
            }
            catch (Exception)
            {
                // One catch covers both stages. An exception in the second stage leaves the first
                // stage's boxes written, and leaves textBox12 empty if it comes before the
                // Dividendos line.
                herramientas.trampa(1, "Error fl linkLabel6_LinkClicked");
            }

        }



        private void label10_Click(object sender, EventArgs e)
        {

        }

        private void linkLabel18_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {

        }

        /// <summary>
        /// Loads Form4806A and sets hay480a and UsaFInicioa from it. With esenasy true the form is
        /// shown modally; with false it runs carga and sumaparaexpo hidden and is closed.
        /// EfileConfirmado is passed only when apagarredonlyencomprobantes is false; otherwise the
        /// form keeps its own value.
        /// </summary>
        public void informativa(bool esenasy)
        {
            try
            {

                automlib.Form4806A informartiva4806A = new automlib.Form4806A();
                informartiva4806A.datasalidasyactivado = datasalidasyactivado;
                informartiva4806A.Registradotrue = Registradotrue;

                if (apagarredonlyencomprobantes == false)
                {

                    informartiva4806A.EfileConfirmado = EfileConfirmado;
                }

                informartiva4806A.Servidor = Servidor;
                informartiva4806A.Clientid = Clientid;
                informartiva4806A.Ano = Ano;
                informartiva4806A.Heading = Heading;
                informartiva4806A.estadopersonalfinalano = estadopersonalfinalano;
                if (esenasy == true)
                {
                    informartiva4806A.ShowDialog(this);
                    hay480a = informartiva4806A.hay480a;
                    UsaFInicioa = informartiva4806A.UsaFInicio;
                }
                else
                {
                    informartiva4806A.carga();
                    informartiva4806A.sumaparaexpo();
                    UsaFInicioa = informartiva4806A.UsaFInicio;
                    hay480a = informartiva4806A.hay480a;
                    informartiva4806A.Close();
                }
            }
            catch (Exception ex)
            {
                herramientas.trampa(1, ex.Message);
            }
        }
        /// <summary>
        /// Follows the same pattern as informativa, for Form4806B, and writes hay480b and
        /// UsaFIniciob.
        /// </summary>
        public void informativaB(bool esenasy)
        {
            try
            {
                automlib.Form4806B informartiva4806B = new automlib.Form4806B();
                informartiva4806B.datasalidasyactivado = datasalidasyactivado;
                informartiva4806B.Registradotrue = Registradotrue;
                if (apagarredonlyencomprobantes == false)
                {

                    informartiva4806B.EfileConfirmado = EfileConfirmado;
                }
                informartiva4806B.Servidor = Servidor;
                informartiva4806B.Clientid = Clientid;
                informartiva4806B.Ano = Ano;
                informartiva4806B.Heading = Heading;
                informartiva4806B.estadopersonalfinalano = estadopersonalfinalano;
                if (esenasy == true)
                {
                    informartiva4806B.ShowDialog(this);
                    hay480b = informartiva4806B.hay480b;
                    UsaFIniciob = informartiva4806B.UsaFInicio;
                }
                else
                {
                    informartiva4806B.carga();
                    informartiva4806B.sumaparaexpo();
                    UsaFIniciob = informartiva4806B.UsaFInicio;
                    hay480b = informartiva4806B.hay480b;
                    informartiva4806B.Close();
                }
            }
            catch (Exception ex)
            {
                herramientas.trampa(1, ex.Message);
            }
        }
        /// <summary>
        /// Follows the same pattern, for Form4806Sp. It writes the same hay480b and UsaFIniciob
        /// fields as informativaB, so whichever of the two runs last decides their values.
        /// </summary>
        public void informativasp(bool esenasy)
        {
            try
            {
                automlib.Form4806Sp informativa4806Sp = new automlib.Form4806Sp();
                informativa4806Sp.datasalidasyactivado = datasalidasyactivado;
                informativa4806Sp.Registradotrue = Registradotrue;
               
                if (apagarredonlyencomprobantes == false)
                {

                    informativa4806Sp.EfileConfirmado = EfileConfirmado;
                }
                informativa4806Sp.Servidor = Servidor;
                informativa4806Sp.Clientid = Clientid;
                informativa4806Sp.Ano = Ano;
                informativa4806Sp.Heading = Heading;
                informativa4806Sp.estadopersonalfinalano = estadopersonalfinalano;
                if (esenasy == true)
                {
                    informativa4806Sp.ShowDialog(this);
                    hay480b = informativa4806Sp.hay480b;
                    UsaFIniciob = informativa4806Sp.UsaFInicio;
                }
                else
                {
                    informativa4806Sp.carga();
                    informativa4806Sp.sumaparaexpo();
                    UsaFIniciob = informativa4806Sp.UsaFInicio;
                    hay480b = informativa4806Sp.hay480b;
                    informativa4806Sp.Close();
                }
            }
            catch (Exception ex)
            {
                herramientas.trampa(1, ex.Message);
            }
        }
        #endregion
    }
}
