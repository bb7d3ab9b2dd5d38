/*
 * Loads a saved individual income tax return into this form and sets up its dependent
 * calculations. FormLargaNueva_Load refreshes the heading record, reads an amendment flag and the
 * e-file state, and disables four checkboxes when heading fields 47 to 49 are incomplete. It then
 * calls carga to fill controls and form fields from the main encrypted record, runs a fixed chain
 * of automatic schedule routines with suma between them, and calls carga2, which re-applies the
 * same record's text fields. The shared c.encripta flag must be set before each c.BinRecordLectorI
 * read, because it decides how that read treats the record.
 */
using System;
using System.Windows.Forms;
using automlib;

namespace TributaTipo1
{
    public partial class FormLargaNueva : System.Windows.Forms.Form
    {
        /// <summary>
        /// Wraps a long that carga fills from russ[321] only while it is still 0, so a nonzero
        /// value assigned before carga runs is kept.
        /// </summary>
        public Int64 anualparaIcreditotrabajo7AnejoHc { get { return _anualparaIcreditotrabajo7AnejoHc; } set { _anualparaIcreditotrabajo7AnejoHc = value; } }
        /// <summary>
        /// Spouse counterpart of anualparaIcreditotrabajo7AnejoHc, taken from russ[322] under the
        /// same only-while-zero rule.
        /// </summary>
        public Int64 anualparaIcreditotrabajo7AnejoHcy { get { return _anualparaIcreditotrabajo7AnejoHcy; } set { _anualparaIcreditotrabajo7AnejoHcy = value; } }
        /// <summary>
        /// Set true by FormLargaNueva_Load when the amendment record has "1" at index 23. Nothing
        /// in this form ever sets it back to false.
        /// </summary>
        public bool DesconjelaranejoBPorEmienda { get { return _DesconjelaranejoBPorEmienda; } set { _DesconjelaranejoBPorEmienda = value; } }
        public bool apagarredonlyencomprobantes { get { return _apagarredonlyencomprobantes; } set { _apagarredonlyencomprobantes = value; } }
        /// <summary>
        /// carga sets this true when russ[242] is "1", and the spouse version below when russ[243]
        /// is "1". Neither path ever clears it.
        /// </summary>
        public bool Medicoa142017Cont { get { return _Medicoa142017Cont; } set { _Medicoa142017Cont = value; } }
        public bool Medicoa142017Yuge { get { return _Medicoa142017Yuge; } set { _Medicoa142017Yuge = value; } }

        /// <summary>
        /// Fixed load sequence: heading refresh, amendment flag, e-file check, heading completeness
        /// gate, optional carga, optional automatic schedules, carga2, summing, then the schedules
        /// that depend on UsarCO. Any exception skips every remaining step and is reported through
        /// c.trampa with a fixed suffix.
        /// </summary>
        private void FormLargaNueva_Load(object sender, System.EventArgs e)
        {
            try
            {
                // A heading array with fewer than 101 entries is treated as not loaded, and the
                // full intro record is read in its place. Later steps index Heading[46] through
                // Heading[49].
                if (Heading.Length < 101)
                {
                    c.encripta = true;
                    // This read is made with encripta on, and Heading is replaced only when the
                    // read returns a record. On null the short heading stays.
                    string[] introRecord = c.BinRecordLectorI(Clientid + dt.Intro, Servidor);
                    if (introRecord != null)
                    { Heading = introRecord; }
                }
                // Encryption is switched off before the amendment record is read. Leaving it on
                // would change how that read handles the record.
                c.encripta = false;
                string[] emendada = c.BinRecordLectorI(Clientid + dt.AnejoEmendada, Servidor);
                if (emendada != null)
                {
                    // Only the exact string "1" at index 23 unfreezes the amendment state. Any
                    // other value, or a missing record, leaves the flag as it was.
                    if (emendada[23] == "1")
                    { DesconjelaranejoBPorEmienda = true; }
                }
                button1.Visible = false;
                // efas holds the e-file data for this client. carga2 later reads the interest,
                // balance and payment text boxes from it, so it must exist before carga2 runs.
                efas = new Efiledataextra(Servidor, Clientid);
                if (efas.EfileConfirmado != 0)
                {
                    mesagee(1);
                }
                // Copies the confirmation state only on the SinAnejosFalso path. Otherwise the
                // form's own EfileConfirmado keeps its prior value.
                if (SinAnejosFalso) { EfileConfirmado = efas.EfileConfirmado; }
                this.Text = "PLANILLA DE CONTRIBUCION SOBRE INGRESOS DE INDIVIDUOS" + Vercionedicion;
                // The heading counts as complete only when entries 47, 48 and 49 are all
                // non-empty. For example, an empty Heading[48] alone marks it incomplete.
                bool headingCompleto = true;
                if (Heading[49] == "") { headingCompleto = false; }
                if (Heading[48] == "") { headingCompleto = false; }
                if (Heading[47] == "") { headingCompleto = false; }
                // These checkboxes are disabled before carga runs. carga applies russ[97] and
                // russ[111] only to enabled boxes, so with an incomplete heading those stored
                // values are ignored and UsarCO is not switched on from russ[111].
                if (headingCompleto == false)
                {
                    checkBox97.Enabled = false;
                    checkBox111.Enabled = false;
                    checkBox10.Enabled = false;
                    checkBox26.Enabled = false;
                }
                // Message 2 appears only when all three hold: the heading is incomplete,
                // Heading[46] has more than five characters, and silent mode is off.
                if (headingCompleto == false && Heading[46].Length > 5 && !SOysilente) { mesagee(2); }
                // carga runs only when toauto equals VR. carga2 further down runs in every case.
                if (toauto == VR) { carga(); }

                // decarga stays true only for the duration of prosesaw2controlremotp(false). suma
                // runs after each group of automatic schedule routines, so each routine is
                // followed by a recomputation before the next one starts.
                if (SinAnejosFalso)
                {
                    // The flag is set right before the W-2 processing call and cleared right after
                    // it, so only that call sees it as true.
                    decarga = true;
                    prosesaw2controlremotp(false);
                    decarga = false;
                    estadopersonal(sender);
                    if (UsarCO) { anejoCOcontrolrem(true); }
                    usaradependientes(true);
                    suma();
                    anejoieautomatico(true);
                    anejoOautomatico(false);
                    suma();
                    anejoaautomatico(true);
                    suma();
                    anejoPautomatico(false);
                    suma();
                    // The interest and surcharge boxes become editable here only on this path. See
                    // quitareadonlyainteresesyrec for the date window.
                    quitareadonlyainteresesyrec();
                }
                // carga2 rereads the main record and overwrites text boxes 1 to 87 and 290. Text
                // written into those boxes by the automatic steps above is replaced by the stored
                // values.
                carga2();
                suma();
                // suma runs once before terminodecargar is set and again after it, so any logic in
                // suma that depends on that flag gets a pass in both states.
                terminodecargar = true;
                suma();
                // UsarCO may have been set by carga through russ[111]. When it is true, neither
                // the 487c informative routine nor schedule F runs here.
                if (!UsarCO)
                {
                    informativa487c(false);
                    if (nesesitaf) { anejoFautomatico(false); }
                }
                // This overwrites the ELbuferDElB3 value that carga copied from russ[361] with the
                // result of the automatic B3 routine.
                ELbuferDElB3 = anejoB3automatico(true);
                suma();
            }
            catch (System.Exception ce)
            { c.trampa(1, ce.Message + "fallorutina al empesar fechas"); }
        }//FormLargaNueva_Load(

        /// <summary>
        /// Opens the interest and surcharge text boxes 76 to 78 for editing while today falls in
        /// the window from April 15 of year Ano+1 to April 15 of year Ano+2. Outside that window
        /// the boxes keep whatever ReadOnly state they already had, because this method never sets
        /// them back to read-only.
        /// </summary>
        protected internal void quitareadonlyainteresesyrec()
        {
            try
            {
                // Ano is converted to an int and advanced one year. An Ano of N gives inyea = N+1
                // and inyea2 = N+2, which are the two ends of the window.
                int inyea = c.tranformacadeainte(Ano) + 1;
                int inyea2 = inyea + 1;
                // fc.Enrangoactivo receives the start, the end and today's date from
                // fc.fechahuy(). The start is written with a leading zero ("04/15/") and the end
                // without one ("4/15/").
                if (fc.Enrangoactivo("04/15/" + inyea.ToString(), "4/15/" + inyea2.ToString(), fc.fechahuy()))
                {
                    textBox76.ReadOnly = false;
                    textBox77.ReadOnly = false;
                    textBox78.ReadOnly = false;
                }
            }
            catch (System.Exception ce)
            { c.trampa(1, ce.Message + "fallorutina al empesar fechas"); }
        }

        /// <summary>
        /// Fills both profession combo boxes, re-creates efas, reads the Ley 14-2017 record and the
        /// main FLargaN record, and copies the main record into text boxes, checkboxes and form
        /// fields by fixed index. It then sums and reads two credit records. It returns true in
        /// every case, including after a caught exception, so the return value cannot signal
        /// failure.
        /// </summary>
        public bool carga()
        {
            // Both lists are cleared first, so a repeated call does not add duplicate professions.
            comboBox1.Items.Clear();
            comboBox2.Items.Clear();
            try
            {
                ClassProfecioeslistas profeciones = new ClassProfecioeslistas();
                // Null entries in the profession list are skipped. Any exception while building
                // the lists is swallowed by the empty catch, which leaves the combos partly filled
                // or empty while loading continues.
                foreach (string str in profeciones.Profecion)
                {
                    if (str != null) { comboBox1.Items.Add(str); }
                    if (str != null) { comboBox2.Items.Add(str); }
                }
            }
            catch { }
            try
            {
                // A fresh efas replaces the one made in FormLargaNueva_Load, so later reads of
                // efas fields get this new instance's values.
                efas = new Efiledataextra(Servidor, Clientid);
                bool sinConfirmar = true;
                if (efas.EfileConfirmado != 0) { sinConfirmar = false; }
                // Unlike the Load handler, message 1 is suppressed here when SOysilente is true.
                if (sinConfirmar == false && SOysilente == false) { mesagee(1); }
                c.encripta = false;
                // This record is read with encryption off. Its key adds "sh" between the client id
                // and the FLargaco suffix.
                daley142017 = c.BinRecordLectorI(clien + "sh" + dt.FLargaco, Servidor);
                // On a missing record, a ten-slot array of nulls stands in so later code can index
                // it without a null check.
                if (daley142017 == null) { daley142017 = new string[10]; }
                // The main record is read with encryption on, and the flag is switched off right
                // after. Any read that follows in this method therefore sees encripta as false.
                c.encripta = true;
                string[] russ = c.BinRecordLectorI(clien + dt.FLargaN, Servidor);
                c.encripta = false;
                // With no stored record, every control and field keeps its current value, and the
                // method still goes on to run suma and the credit reads. Any index past the end of
                // a short record throws, lands in the catch, and leaves all later fields
                // unassigned.
                if (russ != null)
                {
                    // Most text boxes take the record entry with the same number, for example
                    // textBox36 takes russ[36]. Boxes 71, 72, 73, 75, 76 and 79 take efas values
                    // instead, and index 80 is not read.
                    textBox1.Text = russ[1];
                    textBox2.Text = russ[2];
                    textBox3.Text = russ[3];
                    textBox4.Text = russ[4];
                    textBox5.Text = russ[5];
                    textBox6.Text = russ[6];
                    textBox7.Text = russ[7];
                    textBox8.Text = russ[8];
                    textBox9.Text = russ[9];
                    textBox10.Text = russ[10];
                    textBox11.Text = russ[11];
                    textBox12.Text = russ[12];
                    textBox13.Text = russ[13];
                    textBox14.Text = russ[14];
                    textBox15.Text = russ[15];
                    textBox16.Text = russ[16];
                    textBox17.Text = russ[17];
                    textBox18.Text = russ[18];
                    textBox19.Text = russ[19];
                    textBox20.Text = russ[20];
                    textBox21.Text = russ[21];
                    textBox22.Text = russ[22];
                    textBox23.Text = russ[23];
                    textBox24.Text = russ[24];
                    textBox25.Text = russ[25];
                    textBox26.Text = russ[26];
                    textBox27.Text = russ[27];
                    textBox28.Text = russ[28];
                    textBox29.Text = russ[29];
                    textBox30.Text = russ[30];
                    textBox31.Text = russ[31];
                    textBox32.Text = russ[32];
                    textBox33.Text = russ[33];
                    textBox34.Text = russ[34];
                    textBox35.Text = russ[35];
                    textBox36.Text = russ[36];
                    textBox37.Text = russ[37];
                    textBox38.Text = russ[38];
                    textBox39.Text = russ[39];
                    textBox40.Text = russ[40];
                    textBox41.Text = russ[41];
                    textBox42.Text = russ[42];
                    textBox43.Text = russ[43];
                    textBox44.Text = russ[44];
                    textBox45.Text = russ[45];
                    textBox46.Text = russ[46];
                    textBox47.Text = russ[47];
                    textBox48.Text = russ[48];
                    textBox49.Text = russ[49];
                    textBox50.Text = russ[50];
                    textBox51.Text = russ[51];
                    textBox52.Text = russ[52];
                    textBox53.Text = russ[53];
                    textBox54.Text = russ[54];
                    textBox55.Text = russ[55];
                    textBox56.Text = russ[56];
                    textBox57.Text = russ[57];
                    textBox58.Text = russ[58];
                    textBox59.Text = russ[59];
                    textBox60.Text = russ[60];
                    textBox61.Text = russ[61];
                    textBox62.Text = russ[62];
                    textBox63.Text = russ[63];
                    textBox64.Text = russ[64];
                    textBox65.Text = russ[65];
                    textBox66.Text = russ[66];
                    textBox67.Text = russ[67];
                    textBox68.Text = russ[68];
                    textBox69.Text = russ[69];
                    textBox70.Text = russ[70];
                    // These e-file amounts come from efas rather than from the record, so the
                    // record entries 71 to 73, 75, 76 and 79 are not used.
                    textBox71.Text = efas.EstuarioPutoBalance;
                    textBox72.Text = efas.UPRaportacion;
                    textBox73.Text = efas.CantidadaReintNeto;
                    textBox74.Text = russ[74];
                    textBox75.Text = efas.pagoaefectuarElectr;
                    textBox76.Text = efas.Intereses;
                    textBox77.Text = russ[77];
                    textBox78.Text = russ[78];
                    textBox79.Text = efas.Recargoypenalis;
                    textBox81.Text = russ[81];
                    textBox82.Text = russ[82];
                    textBox83.Text = russ[83];
                    textBox84.Text = russ[84];
                    textBox85.Text = russ[85];
                    textBox86.Text = russ[86];
                    textBox87.Text = russ[87];
                    textBox88.Text = russ[88];
                    textBox89.Text = russ[89];
                    // checkBox1 to checkBox4 are only ever checked here, never cleared, so a box
                    // already checked stays checked when its entry is not "1".
                    if (russ[91] == "1") { checkBox1.Checked = true; }
                    if (russ[92] == "1") { checkBox2.Checked = true; }
                    if (russ[93] == "1") { checkBox3.Checked = true; }
                    if (russ[94] == "1") { checkBox4.Checked = true; }
                    // From here on most checkboxes are set both ways: "1" checks the box, and
                    // anything else, including null, clears it.
                    if (russ[95] == "1") { checkBox5.Checked = true; }
                    else { checkBox5.Checked = false; }
                    if (russ[96] == "1") { checkBox6.Checked = true; }
                    // russ[97] is applied only when the checkbox is enabled. The Load handler
                    // disables it when the heading is incomplete.
                    if (checkBox97.Enabled)
                    { if (russ[97] == "1") { checkBox97.Checked = true; } }
                    if (russ[98] == "1") { checkBox98.Checked = true; }
                    else { checkBox98.Checked = false; }
                    if (russ[99] == "1") { checkBox9.Checked = true; }
                    else { checkBox9.Checked = false; }
                    if (russ[100] == "1") { checkBox10.Checked = true; }
                    else { checkBox10.Checked = false; }
                    // UsarCO is only set to true here, never to false. A value already true stays
                    // true even when russ[111] is not "1".
                    if (checkBox111.Enabled)
                    {
                        if (russ[111] == "1") { checkBox111.Checked = true; UsarCO = true; }
                        else { checkBox111.Checked = false; }
                    }
                    if (russ[112] == "1") { checkBox12.Checked = true; }
                    else { checkBox12.Checked = false; }
                    if (russ[113] == "1") { checkBox13.Checked = true; }
                    else { checkBox13.Checked = false; }
                    if (russ[114] == "1") { checkBox14.Checked = true; }
                    else { checkBox14.Checked = false; }
                    if (russ[115] == "1") { checkBox15.Checked = true; }
                    else { checkBox15.Checked = false; }
                    if (russ[116] == "1") { checkBox16.Checked = true; }
                    else { checkBox16.Checked = false; }
                    if (russ[117] == "1") { checkBox17.Checked = true; }
                    else { checkBox17.Checked = false; }
                    if (russ[118] == "1") { checkBox18.Checked = true; }
                    else { checkBox18.Checked = false; }
                    if (russ[119] == "1") { checkBox19.Checked = true; }
                    else { checkBox19.Checked = false; }
                    if (russ[120] == "1") { checkBox20.Checked = true; }
                    else { checkBox20.Checked = false; }
                    if (russ[121] == "1") { checkBox21.Checked = true; }
                    else { checkBox21.Checked = false; }
                    if (russ[122] == "1") { checkBox22.Checked = true; }
                    else { checkBox22.Checked = false; }
                    if (russ[123] == "1") { checkBox23.Checked = true; }
                    else { checkBox23.Checked = false; }
                    if (russ[124] == "1") { checkBox24.Checked = true; }
                    else { checkBox24.Checked = false; }
                    if (russ[125] == "1") { checkBox25.Checked = true; }
                    else { checkBox25.Checked = false; }
                    if (russ[126] == "1") { checkBox26.Checked = true; }
                    else { checkBox26.Checked = false; }
                    // checkBox27 also controls whether textBox64 can be edited: checked makes the
                    // box editable, unchecked makes it read-only.
                    if (russ[127] == "1") { checkBox27.Checked = true; textBox64.ReadOnly = false; }
                    else { checkBox27.Checked = false; textBox64.ReadOnly = true; }
                    // The schedule F1 flag always mirrors the checkbox state, taken from
                    // russ[128].
                    if (russ[128] == "1") { nesesitaAnejoF1 = true; checkBox28.Checked = true; }
                    else { nesesitaAnejoF1 = false; checkBox28.Checked = false; }
                    if (russ[129] == "1") { checkBox29.Checked = true; }
                    else { checkBox29.Checked = false; }
                    if (russ[130] == "1") { checkBox30.Checked = true; }
                    else { checkBox30.Checked = false; }
                    if (russ[131] == "1") { checkBox31.Checked = true; }
                    else { checkBox31.Checked = false; }
                    if (russ[132] == "1") { checkBox32.Checked = true; }
                    else { checkBox32.Checked = false; }
                    if (russ[133] == "1") { checkBox33.Checked = true; }
                    else { checkBox33.Checked = false; }
                    if (russ[134] == "1") { checkBox34.Checked = true; }
                    else { checkBox34.Checked = false; }
                    if (russ[135] == "1") { checkBox35.Checked = true; }
                    else { checkBox35.Checked = false; }
                    // checkBox36 only ever gets checked here and is never cleared.
                    if (russ[136] == "1") { checkBox36.Checked = true; }
                    if (russ[137] == "1") { checkBox37.Checked = true; }
                    else { checkBox37.Checked = false; }
                    if (russ[138] == "1") { checkBox38.Checked = true; }
                    else { checkBox38.Checked = false; }
                    if (russ[139] == "1") { checkBox39.Checked = true; }
                    else { checkBox39.Checked = false; }
                    if (russ[140] == "1") { checkBox40.Checked = true; }
                    else { checkBox40.Checked = false; }
                    if (russ[141] == "1") { checkBox41.Checked = true; }
                    else { checkBox41.Checked = false; }
                    if (russ[142] == "1") { checkBox42.Checked = true; }
                    else { checkBox42.Checked = false; }
                    if (russ[143] == "1") { checkBox43.Checked = true; }
                    else { checkBox43.Checked = false; }
                    if (russ[144] == "1") { checkBox44.Checked = true; }
                    else { checkBox44.Checked = false; }
                    // UsarX always follows checkBox145, so both are set from russ[145] together.
                    if (russ[145] == "1")
                    {
                        checkBox145.Checked = true;
                        UsarX = true;
                    }
                    else
                    {
                        checkBox145.Checked = false; UsarX = false;
                    }
                    if (russ[146] == "1") { checkBox146.Checked = true; }
                    else { checkBox146.Checked = false; }
                    // These six carry-over flags, from russ[160] to russ[165], are only ever set
                    // to true here.
                    if (russ[160] == "1") { permiteNeteoPrimeros3AnosL = true; }
                    if (russ[161] == "1") { permiteNeteoPrimeros3AnosLC = true; }
                    if (russ[162] == "1") { permiteNeteoPrimeros3AnosK = true; }
                    if (russ[163] == "1") { permiteNeteoPrimeros3AnosKC = true; }
                    if (russ[164] == "1") { permiteNeteoPrimeros3AnosM = true; }
                    if (russ[165] == "1") { permiteNeteoPrimeros3AnosMC = true; }
                    // Plain string copies, including null when the entry is null.
                    AnejoNcomoprincipalUnosyIRA = russ[175];
                    ingresonetodelA2 = russ[176];
                    variabledebp3apararestab = russ[178];
                    DeducioneskAmbos = russ[179];
                    DeducionesLAmbos = russ[180];
                    DeducionesMAmbos = russ[181];
                    // c.tranformacadealong converts an entry to a long and c.tranformacadeainte
                    // converts one to an int.
                    ingrescreditopensionadosInform = c.tranformacadealong(russ[182]);
                    ingrescreditopensionadosInformconyu = c.tranformacadealong(russ[183]);
                    if (russ[184] == "1") { hay480a = true; }
                    if (russ[185] == "1") { hay480b = true; }
                    AportacionesSistemasgubernamentalesPensionesORretiro7 = russ[189];
                    AportacionesSistemasgubernamentalesPensionesORretiro7C = russ[190];
                    Tubonegocio = c.tranformacadeainte(russ[198]);
                    TubonegocioConyu = c.tranformacadeainte(russ[199]);
                    Deducionesk = russ[200];
                    DeducioneskT = russ[201];
                    DeducionesN = russ[202];
                    DeducionesNT = russ[203];
                    DeducionesM = russ[204];
                    DeducionesMT = russ[205];
                    DeducionesL = russ[206];
                    DeducionesLT = russ[207];
                    extrade40porjobenesleyW2 = c.tranformacadeainte(russ[208]);
                    extrade40porjobenesleyW2C = c.tranformacadeainte(russ[209]);
                    if (russ[210] == "1") { usar135joben40w2 = true; }
                    if (russ[211] == "1") { usar135joben40wK = true; }
                    if (russ[212] == "1") { usar135joben40wL = true; }
                    if (russ[213] == "1") { usar135joben40wM = true; }
                    if (russ[214] == "1") { usar135joben40wN = true; }
                    if (russ[215] == "1") { usar135joben40w2y = true; }
                    if (russ[216] == "1") { usar135joben40wKy = true; }
                    if (russ[217] == "1") { usar135joben40wLy = true; }
                    if (russ[218] == "1") { usar135joben40wMy = true; }
                    if (russ[219] == "1") { usar135joben40wNy = true; }

                    extrade40porjobenesleyN = c.tranformacadeainte(russ[230]);
                    extrade40porjobenesleyK = c.tranformacadeainte(russ[231]);
                    extrade40porjobenesleyL = c.tranformacadeainte(russ[232]);
                    extrade40porjobenesleyM = c.tranformacadeainte(russ[233]);
                    extrade40porjobenesleyNC = c.tranformacadeainte(russ[234]);
                    extrade40porjobenesleyKC = c.tranformacadeainte(russ[235]);
                    extrade40porjobenesleyLC = c.tranformacadeainte(russ[236]);
                    extrade40porjobenesleyMC = c.tranformacadeainte(russ[237]);
                    DeducionesJ = russ[238];
                    DeducionesJT = russ[239];

                    if (russ[240] == "1")
                    { inf487creoHAnual = true; }

                    if (russ[242] == "1")
                    { Medicoa142017Cont = true; }
                    if (russ[243] == "1")
                    { Medicoa142017Yuge = true; }
                    // Index 248 has three states: "1" turns auto-calculation on, "0" turns it off
                    // and labels button1 MANUAL, and any other value leaves autocalcular
                    // unchanged.
                    if (russ[248] == "1") { autocalcular = true; }
                    if (russ[248] == "0")
                    {
                        autocalcular = false;
                        button1.Text = "MANUAL";
                    }
                    textBox90.Text = russ[260];
                    textBox91.Text = russ[261];
                    textBox92.Text = russ[262];
                    textBox263.Text = russ[263];
                    textBox94.Text = russ[264];
                    textBox95.Text = russ[265];
                    textBox266.Text = russ[266];
                    textBox267.Text = russ[267];
                    textBox268.Text = russ[268];
                    textBox269.Text = russ[269];
                    textBox270.Text = russ[270];
                    // A stored amount is used only when the current value converts to zero or
                    // less. A positive value already set is kept.
                    if (c.tranformacadealong(contribucionTparaCO) <= 0)
                    {
                        contribucionTparaCO = russ[271];
                    }
                    // Same three-state rule as index 248: "1" sets the flag true, "0" sets it
                    // false, and anything else leaves it as it was.
                    if (russ[275] == "1") { cualificaElanejoT = true; }
                    if (russ[275] == "0") { cualificaElanejoT = false; }
                    if (russ[277] == "1") { checkBox277.Checked = true; }
                    else { checkBox277.Checked = false; }
                    if (russ[278] == "1") { checkBox278.Checked = true; }
                    else { checkBox278.Checked = false; }
                    if (russ[279] == "1") { checkBox279.Checked = true; }
                    else { checkBox279.Checked = false; }
                    if (russ[280] == "1") { checkBox280.Checked = true; }
                    else { checkBox280.Checked = false; }
                    textBox281.Text = russ[281];
                    textBox282.Text = russ[282];
                    textBox283.Text = russ[283];
                    IngresoexentoJobenesfedco = russ[284];
                    textBox290.Text = russ[290];
                    textBox291.Text = russ[291];
                    textBox292.Text = russ[292];
                    textBox293.Text = russ[293];
                    textBox294.Text = russ[294];
                    textBox295.Text = russ[295];
                    textBox296.Text = russ[296];
                    textBox297.Text = russ[297];
                    textBox298.Text = russ[298];
                    textBox299.Text = russ[299];
                    textBox300.Text = russ[300];
                    textBox301.Text = russ[301];
                    textBox302.Text = russ[302];
                    textBox303.Text = russ[303];
                    textBox304.Text = russ[304];
                    textBox305.Text = russ[305];
                    textBox306.Text = russ[306];
                    textBox307.Text = russ[307];
                    textBox308.Text = russ[308];
                    textBox309.Text = russ[309];
                    textBox310.Text = russ[310];
                    Ley135_2014500Contry = c.tranformacadealong(russ[312]);
                    dendientes = c.tranformacadealong(russ[315]);
                    // These fields are filled from the record only when they are still empty
                    // strings. Values assigned before carga take priority over the stored ones.
                    if (ingresoCOparaAnejoX == "")
                    { ingresoCOparaAnejoX = russ[316]; }
                    if (ingresoCOparaAnejoXyuge == "")
                    { ingresoCOparaAnejoXyuge = russ[317]; }
                    // contribquierecoX and conyuquierecoX are read from the record only while
                    // false. Once either is true it stays true regardless of russ[318] or
                    // russ[319].
                    if (contribquierecoX == false)
                    {
                        if (russ[318] == "1")
                        { contribquierecoX = true; }
                        else { contribquierecoX = false; }
                    }
                    if (conyuquierecoX == false)
                    {
                        if (russ[319] == "1")
                        { conyuquierecoX = true; }
                        else { conyuquierecoX = false; }
                    }
                    if (russ[320] == "1") { checkBox320.Checked = true; }
                    else { checkBox320.Checked = false; }
                    // The only-while-zero rule keeps a credit amount that was already computed.
                    // For example, an existing value of 1500 is left in place and russ[321] is
                    // ignored.
                    if (anualparaIcreditotrabajo7AnejoHc == 0)
                    { anualparaIcreditotrabajo7AnejoHc = c.tranformacadealong(russ[321]); }
                    if (anualparaIcreditotrabajo7AnejoHcy == 0)
                    { anualparaIcreditotrabajo7AnejoHcy = c.tranformacadealong(russ[322]); }
                    calculadoralineaporcientodescuento = c.tranformacadealong(russ[325]);
                    calculadoralineaporcientodescuentoC = c.tranformacadealong(russ[326]);
                    if (russ[330] == "1") { checkBox330.Checked = true; }
                    else { checkBox330.Checked = false; }
                    if (russ[331] == "1") { checkBox331.Checked = true; }
                    else { checkBox331.Checked = false; }
                    textBox350.Text = russ[350];
                    if (creditoscontrybdeCO == "") { creditoscontrybdeCO = russ[355]; }
                    // These buffers are copied as stored. FormLargaNueva_Load later replaces
                    // ELbuferDElB3 with the output of anejoB3automatico.
                    ELbuferDElB2 = russ[360];
                    ELbuferDElB3 = russ[361];
                    ELbuferDElB4 = russ[362];
                    ELbuferDElB41 = russ[363];
                    ELbuferDElB5 = russ[364];
                    IngresopensuionYu = c.tranformacadealong(russ[375]);
                    Ingresopension = c.tranformacadealong(russ[376]);
                    if (OtrosIngresosCtCo == "") { OtrosIngresosCtCo = russ[377]; }
                    if (OtrosIngresosCtCoCony == "") { OtrosIngresosCtCoCony = russ[378]; }
                }
                // suma runs here even when no main record was found.
                suma();
                // Both credit records are read with encripta still false. A missing record becomes
                // a 100-slot array of nulls.
                singresosconyuParacredit = c.BinRecordLectorI(clien + "creditoT" + dt.FLargaN, Servidor);
                if (singresosconyuParacredit == null) { singresosconyuParacredit = new string[100]; }
                singresoscontryparaTrabajo = c.BinRecordLectorI(clien + "creditoT2" + dt.FLargaN, Servidor);
                if (singresoscontryparaTrabajo == null) { singresoscontryparaTrabajo = new string[100]; }
                // setealey142017 runs after daley142017 and both credit arrays have been set, so
                // it never sees them as null.
                setealey142017();

                // Input focus starts on textBox11 once the form is filled.
                textBox11.Focus();
                return true;
            }
            catch (System.Exception ce)
            { c.trampa(1, ce.Message + "fallorutina al empesar fl2"); return true; }
        }//carga()

        /// <summary>
        /// Rereads the main encrypted FLargaN record and re-applies text boxes 1 to 87 (except 63
        /// and 80), text box 290, and the efas amounts. It also fills the three combined deduction
        /// fields when they are empty. It depends on efas having been created already, and like
        /// carga it returns true even after a caught exception.
        /// </summary>
        public bool carga2()
        {
            try
            {
                c.encripta = true;
                // The same encrypt-then-reset sequence as carga, so encripta is false again once
                // this read is done.
                string[] russ2 = c.BinRecordLectorI(clien + dt.FLargaN, Servidor);
                c.encripta = false;
                if (russ2 != null)
                {
                    textBox1.Text = russ2[1];
                    textBox2.Text = russ2[2];
                    textBox3.Text = russ2[3];
                    textBox4.Text = russ2[4];
                    textBox5.Text = russ2[5];
                    textBox6.Text = russ2[6];
                    textBox7.Text = russ2[7];
                    textBox8.Text = russ2[8];
                    textBox9.Text = russ2[9];
                    textBox10.Text = russ2[10];
                    textBox11.Text = russ2[11];
                    textBox12.Text = russ2[12];
                    textBox13.Text = russ2[13];
                    textBox14.Text = russ2[14];
                    textBox15.Text = russ2[15];
                    textBox16.Text = russ2[16];
                    textBox17.Text = russ2[17];
                    textBox18.Text = russ2[18];
                    textBox19.Text = russ2[19];
                    textBox20.Text = russ2[20];
                    textBox21.Text = russ2[21];
                    textBox22.Text = russ2[22];
                    textBox23.Text = russ2[23];
                    textBox24.Text = russ2[24];
                    textBox25.Text = russ2[25];
                    textBox26.Text = russ2[26];
                    textBox27.Text = russ2[27];
                    textBox28.Text = russ2[28];
                    textBox29.Text = russ2[29];
                    textBox30.Text = russ2[30];
                    textBox31.Text = russ2[31];
                    textBox32.Text = russ2[32];
                    textBox33.Text = russ2[33];
                    textBox34.Text = russ2[34];
                    textBox35.Text = russ2[35];
                    textBox36.Text = russ2[36];
                    textBox37.Text = russ2[37];
                    textBox38.Text = russ2[38];
                    textBox39.Text = russ2[39];
                    textBox40.Text = russ2[40];
                    textBox41.Text = russ2[41];
                    textBox42.Text = russ2[42];
                    textBox43.Text = russ2[43];
                    textBox44.Text = russ2[44];
                    textBox45.Text = russ2[45];
                    textBox46.Text = russ2[46];
                    textBox47.Text = russ2[47];
                    textBox48.Text = russ2[48];
                    textBox49.Text = russ2[49];
                    textBox50.Text = russ2[50];
                    textBox51.Text = russ2[51];
                    textBox52.Text = russ2[52];
                    textBox53.Text = russ2[53];
                    textBox54.Text = russ2[54];
                    textBox55.Text = russ2[55];
                    textBox56.Text = russ2[56];
                    textBox57.Text = russ2[57];
                    textBox58.Text = russ2[58];
                    textBox59.Text = russ2[59];
                    textBox60.Text = russ2[60];
                    textBox61.Text = russ2[61];
                    textBox62.Text = russ2[62];
                    // textBox63 is skipped here and keeps the value carga gave it, if carga ran.
                    textBox64.Text = russ2[64];
                    textBox65.Text = russ2[65];
                    textBox66.Text = russ2[66];
                    textBox67.Text = russ2[67];
                    textBox68.Text = russ2[68];
                    textBox69.Text = russ2[69];
                    textBox70.Text = russ2[70];
                    // These values are taken from whichever efas instance was created last: the
                    // one from carga if it ran, otherwise the one from the Load handler.
                    textBox71.Text = efas.EstuarioPutoBalance;
                    textBox72.Text = efas.UPRaportacion;
                    textBox73.Text = efas.CantidadaReintNeto;
                    textBox74.Text = russ2[74];
                    textBox75.Text = efas.pagoaefectuarElectr;
                    textBox76.Text = efas.Intereses;
                    textBox77.Text = russ2[77];
                    textBox78.Text = russ2[78];
                    textBox79.Text = efas.Recargoypenalis;
                    textBox81.Text = russ2[81];
                    textBox82.Text = russ2[82];
                    textBox83.Text = russ2[83];
                    textBox84.Text = russ2[84];
                    textBox85.Text = russ2[85];
                    textBox86.Text = russ2[86];
                    textBox87.Text = russ2[87];
                    // When carga has already run, these fields already hold entries 179 to 181
                    // from the same record. They are filled here only when they are still empty.
                    if (DeducioneskAmbos == "")
                    { DeducioneskAmbos = russ2[179]; }
                    if (DeducionesLAmbos == "")
                    { DeducionesLAmbos = russ2[180]; }
                    if (DeducionesMAmbos == "")
                    { DeducionesMAmbos = russ2[181]; }
                    textBox290.Text = russ2[290];
                }
                // A missing record still returns true. The caller cannot tell whether anything was
                // loaded.
                return true;
            }
            catch (System.Exception ce)
            { c.trampa(1, ce.Message + "fallorutina al empesar fl2"); return true; }
        }//carga2()
    }
}
