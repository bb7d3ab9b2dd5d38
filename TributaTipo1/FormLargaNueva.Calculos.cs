using System;
using System.Drawing;
using System.Windows.Forms;
using automlib;

namespace TributaTipo1
{
    /// <summary>
    /// The return's own computations: the totals (suma), the personal status, the W-2 step and the
    /// schedule steps the other parts call (B, A2, J, K, M).
    /// </summary>
    public partial class FormLargaNueva
    {
        /// <summary>The amount in a box, and an amount as the boxes show it ("1,200").</summary>
        long cantidad(TextBox caja) { return c.tranformacadealong(caja.Text); }
        string formato(long valor) { return c.FormatNumeroComayCent(valor.ToString(), 8); }
        long sumacajas(params TextBox[] cajas)
        {
            long total = 0;
            foreach (TextBox caja in cajas) total += cantidad(caja);
            return total;
        }

        /// <summary>
        /// One pass over the return's totals; callers run it twice where a total feeds another.
        /// Nothing happens while autocalcular is off (manual mode). The lines:
        /// 32 contributor's gross income = 16 plus the income lines 5, 9, 10, 12, 13, 14, 21, 22,
        /// 23-26, 27, 28, 29, 31, 35, 38, 55, 283, 290, 293 and 302-306;
        /// 36 adjusted gross income = 32 plus the spouse's wages (6);
        /// 42 deductions and exemptions = 37 + 39 + 40 + 41; 43 net taxable income = 36 - 42;
        /// 44 the tax of line 14: with checkBox20 the rate table on 43 times the rate
        /// Sumaingresosparael9295 picks, 0 with checkBox8 (schedule X carries it in 299), otherwise
        /// what A2, 2668 or the preparer put there; 46 = 44 + 45;
        /// 52 schedule B = the B2, B3, B4, B41 and B5 results;
        /// 50 tax determined = 46 + 49 + 299 - 47 - 57 - 52 (in CO mode schedule CO sets it);
        /// 63 payments = 54 + 56 + 300 + 301, against the liability 50 + 51 + 88;
        /// 69 gross refund and 74 tax due are the difference either way;
        /// 73 net refund = 69 - 70 - 71 - 72; 80 amount to pay = 74 + 76 + 77 + 78 + 79 plus the
        /// contributions 71 and 72 the refund does not cover.
        /// Then schedule T's test (chekeoanejoT) and message 11 when no line-14 method is ticked.
        /// Amounts below zero count as zero in 43, 50, 69, 73 and 74.
        /// </summary>
        private void suma()
        {
            if (!autocalcular) return;
            try
            {
                long bruto = sumacajas(textBox16, textBox5, textBox9, textBox10, textBox12, textBox13, textBox14, textBox21, textBox22,
                    textBox23, textBox24, textBox25, textBox26, textBox27, textBox28, textBox29, textBox31, textBox35, textBox38,
                    textBox55, textBox283, textBox290, textBox293, textBox302, textBox303, textBox304, textBox305, textBox306);
                textBox32.Text = formato(bruto);
                long ajustado = bruto + cantidad(textBox6);
                textBox36.Text = formato(ajustado);
                long deducciones = sumacajas(textBox37, textBox39, textBox40, textBox41);
                textBox42.Text = formato(deducciones);
                long neto = Math.Max(0, ajustado - deducciones);
                textBox43.Text = formato(neto);
                // The rate also ticks checkBox330 or checkBox331, which are saved with the return.
                double tasa = Sumaingresosparael9295();
                if (!UsarCO)
                {
                    if (checkBox20.Checked)
                    { textBox44.Text = formato((long)Math.Round(Anejoscomun.contribucionregular(neto) * tasa, MidpointRounding.AwayFromZero)); }
                    if (checkBox8.Checked) { textBox44.Text = "0"; }
                }
                textBox46.Text = formato(sumacajas(textBox44, textBox45));
                long anejoB = 0;
                foreach (string b in new[] { ELbuferDElB2, ELbuferDElB3, ELbuferDElB4, ELbuferDElB41, ELbuferDElB5 })
                { anejoB += c.tranformacadealong(b); }
                textBox52.Text = formato(anejoB);
                if (!UsarCO)
                { textBox50.Text = formato(Math.Max(0, sumacajas(textBox46, textBox49, textBox299) - sumacajas(textBox47, textBox57, textBox52))); }
                long pagos = sumacajas(textBox54, textBox56, textBox300, textBox301);
                textBox63.Text = formato(pagos);
                long responsabilidad = sumacajas(textBox50, textBox51, textBox88);
                long reintegro = Math.Max(0, pagos - responsabilidad);
                textBox69.Text = formato(reintegro);
                textBox74.Text = formato(Math.Max(0, responsabilidad - pagos));
                textBox73.Text = formato(Math.Max(0, reintegro - sumacajas(textBox70, textBox71, textBox72)));
                long sinCubrir = Math.Max(0, sumacajas(textBox71, textBox72) - Math.Max(0, reintegro - cantidad(textBox70)));
                textBox80.Text = formato(sumacajas(textBox74, textBox76, textBox77, textBox78, textBox79) + sinCubrir);
                chekeoanejoT();
                // Messages only once loading has finished; while loading, the worksheet line 270
                // is taken from Detalle 8 when nothing is there yet.
                if (terminodecargar)
                {
                    bool metodo = checkBox8.Checked || checkBox20.Checked || checkBox21.Checked || checkBox22.Checked || checkBox30.Checked;
                    if (!metodo && !UsarCO && neto > 0) { mesagee(11); }
                    else if (label184.Text != "") { mesagee(20); }
                }
                else if (textBox270.Text == "") { detalle8silente(true); }
            }
            catch (Exception ex)
            { c.trampa(1, ex.Message + " suma"); }
        }

        /// <summary>
        /// Decides the personal status at the end of the year from the status boxes and tells
        /// whether one is set: 97 (married, joint) and 111 (married, optional computation, which
        /// also turns UsarCO on) give "1"; 9 (married filing separately, whose reason is 10,
        /// capitulaciones, or 26, not living with the spouse) gives "2"; 98 (individual) gives "3";
        /// none gives "". A status box just ticked clears the other statuses, and a reason ticks 9.
        /// Called with the box that changed, with the form (Load) or with a bool (schedule IE).
        /// </summary>
        private bool estadopersonal(object sender)
        {
            try
            {
                CheckBox casilla = sender as CheckBox;
                if (casilla != null && casilla.Checked)
                {
                    if (casilla == checkBox10 || casilla == checkBox26) { checkBox9.Checked = true; }
                    if (casilla == checkBox97 || casilla == checkBox98 || casilla == checkBox9 || casilla == checkBox111)
                    {
                        UsarCO = casilla == checkBox111;
                        if (casilla != checkBox97) checkBox97.Checked = false;
                        if (casilla != checkBox98) checkBox98.Checked = false;
                        if (casilla != checkBox111) checkBox111.Checked = false;
                        if (casilla != checkBox9) { checkBox9.Checked = false; checkBox10.Checked = false; checkBox26.Checked = false; }
                    }
                }
                string estado = "";
                if (checkBox98.Checked) estado = "3";
                if (checkBox9.Checked) estado = "2";
                if (checkBox97.Checked || checkBox111.Checked) estado = "1";
                estadopersonalfinalano = estado;
                if (estado != "")
                {
                    // The reminder of message 5 painted these red and wrote its text in the labels.
                    label1.ForeColor = checkBox97.ForeColor = checkBox98.ForeColor = checkBox9.ForeColor = SystemColors.ControlText;
                    if (label151.Text.Contains("ESTADO PERSONAL")) { mesagee(20); }
                }
            }
            catch (Exception ex)
            { c.trampa(1, ex.Message + " estadopersonal"); }
            return estadopersonalfinalano != "";
        }

        /// <summary>Status boxes without a handler of their own (97, 98, 9, 111).</summary>
        private void estado_CheckedChanged(object sender, EventArgs e)
        {
            estadopersonal(sender);
        }

        /// <summary>Boxes whose rules are in cambiacambia and that have no handler of their own.</summary>
        private void casilla_CheckedChanged(object sender, EventArgs e)
        {
            cambiacambia(sender);
        }

        /// <summary>
        /// The client's W-2 records (clientid + dt.W2data, stored encrypted) into the return. Each
        /// entry starts at a DSP marker, its fields at the offsets tormetra's W-2 writer reads: +1
        /// SSN, +2 wages, +3 commissions, +4 allowances, +5 tips, +6 reimbursed expenses, +7
        /// withholding, +8 retirement fund, +35 pension, +36 federal, +62 federal pension, +151 /
        /// +152 taxpayer / spouse (else the spouse when +1 is the spouse's SSN, heading 46). Wages
        /// go to line 16 (taxpayer) and 6 (spouse, status "1" only), withholding to 54; pension
        /// W-2s go to schedule H instead (the PENSIONES flags and the federal pension amounts the
        /// work credit reads). While the form loads (decarga) the lines are left for carga2 to
        /// restore; only the values the schedules read are refreshed. With no W-2 record nothing
        /// changes. There is no W-2 window here: silentetrue false shows the count in label146.
        /// </summary>
        private void prosesaw2controlremotp(bool silentetrue)
        {
            try
            {
                c.encripta = true;
                string[] w2 = c.BinRecordLectorI(Clientid + dt.W2data, Servidor);
                c.encripta = false;
                if (w2 == null) return;
                long sueldo = 0, sueldoy = 0, fedy = 0, retenido = 0, retenidoy = 0, gastos = 0, gastosy = 0, retiro = 0;
                double pension = 0, pensiony = 0;
                int cuantas = 0;
                for (int i = 0; i + 152 < w2.Length; i++)
                {
                    if (w2[i] != dt.DSP) continue;
                    cuantas++;
                    string seguro = c.formatsse(w2[i + 1]);
                    bool conyuge = w2[i + 152] == "1" || (w2[i + 151] != "1" && seguro != "" && Heading.Length > 46 && seguro == c.formatsse(Heading[46]));
                    long monto = 0;
                    for (int k = 2; k <= 5; k++) monto += c.tranformacadealong(w2[i + k]);
                    bool espension = w2[i + 35] == "1" || w2[i + 62] == "1";
                    bool esfederal = w2[i + 36] == "1" || w2[i + 62] == "1";
                    if (espension && esfederal)
                    {
                        if (conyuge) { PENSIONESFEDconyug = true; pensiony += monto; } else { PENSIONESFEDicontry = true; pension += monto; }
                    }
                    else if (espension)
                    {
                        if (conyuge) PENSIONESconyug = true; else PENSIONEScontry = true;
                    }
                    else if (conyuge) { sueldoy += monto; if (esfederal) fedy += monto; }
                    else { sueldo += monto; }
                    if (conyuge) { retenidoy += c.tranformacadealong(w2[i + 7]); gastosy += c.tranformacadealong(w2[i + 6]); }
                    else { retenido += c.tranformacadealong(w2[i + 7]); gastos += c.tranformacadealong(w2[i + 6]); }
                    retiro += c.tranformacadealong(w2[i + 8]);
                }
                w2decontrybuyente = sueldo.ToString();
                w2deconyuge = sueldoy.ToString();
                IngresoSalariosConyuge = (sueldoy - fedy).ToString();
                IngresoSalariosConyugeFED = fedy;
                IngresoPensionfed = pension;
                IngresoPensionfedy = pensiony;
                totalGastosRembolsados = gastos.ToString();
                totalGastosRembolsadosconyu = gastosy.ToString();
                AportacionesSistemasgubernamentalesPensionesORretiro = retiro.ToString();
                if (!decarga)
                {
                    bool conjunta = estadopersonalfinalano == "1";
                    textBox16.Text = formato(sueldo);
                    textBox6.Text = conjunta ? formato(sueldoy) : "";
                    textBox54.Text = formato(retenido + (conjunta ? retenidoy : 0));
                    if (!silentetrue) { label146.Text = "W-2 PROCESADOS: " + cuantas; }
                }
            }
            catch (Exception ex)
            { c.encripta = false; c.trampa(1, ex.Message + " W2"); }
        }

        /// <summary>
        /// Schedule B, the credits. B2 (AnejoBEfile) is shown (false) or recomputed without showing
        /// it (true), except while checkBox9 blocks it as on its own link; B3 is recomputed; suma
        /// then carries B2 + B3 + B4 + B41 + B5 into line 52. A filed return keeps its schedule B
        /// unless its amended record unlocked it (DesconjelaranejoBPorEmienda).
        /// </summary>
        private void AnejoBautomat(bool silentetrue)
        {
            try
            {
                if (EfileConfirmado != 0 && !DesconjelaranejoBPorEmienda) return;
                if (!checkBox9.Checked) { ELbuferDElB2 = anejoB2automatico(silentetrue); }
                ELbuferDElB3 = anejoB3automatico(true);
                suma();
            }
            catch (Exception ex)
            { c.trampa(1, ex.Message + " AnejoB"); }
        }

        /// <summary>
        /// Schedule A2, used when checkBox21 is the line-14 method: its net income (the return's net
        /// taxable income, line 43) is kept in ingresonetodelA2 for schedule P, and its tax, the rate
        /// table with no rate reduction (Sumaingresosparael9295 clears both rate boxes with A2), goes
        /// to line 44. Without checkBox21 the A2 income is cleared. There is no A2 window in this
        /// program; anejomuestrarvariableTrue shows the result in label146.
        /// </summary>
        private void anejoA2auto(bool anejomuestrarvariableTrue)
        {
            try
            {
                ingresonetodelA2 = "";
                if (checkBox21.Checked)
                {
                    suma();
                    long neto = cantidad(textBox43);
                    ingresonetodelA2 = neto.ToString();
                    textBox44.Text = formato(Anejoscomun.contribucionregular(neto));
                    if (anejomuestrarvariableTrue) { label146.Text = "ANEJO A2: INGRESO NETO " + formato(neto) + " CONTRIBUCION " + textBox44.Text; }
                }
                suma();
            }
            catch (Exception ex)
            { c.trampa(1, ex.Message + " A2"); }
        }

        /// <summary>
        /// Schedules J, K and M keep their deduction detail under clientid + "1" + the schedule's
        /// record name: DSP entries with +1 description, +2 regular amount, +3 amount for the
        /// alternate basic tax, as the long-form writer reads them. The two totals go to schedule O
        /// and to its test in anejoOautomatico.
        /// </summary>
        private void deducionesanejo(string anejo, out string regular, out string alterna)
        {
            long r = 0, a = 0;
            string[] lineas = c.BinRecordLectorI(Clientid + "1" + anejo, Servidor);
            for (int i = 0; lineas != null && i + 3 < lineas.Length; i++)
            {
                if (lineas[i] != dt.DSP) continue;
                r += c.tranformacadealong(lineas[i + 2]);
                a += c.tranformacadealong(lineas[i + 3]);
            }
            regular = r.ToString();
            alterna = a.ToString();
        }

        /// <summary>Schedule K's deductions (Deducionesk, DeducioneskT). There is no schedule K window here.</summary>
        private void anejoKcontrol(bool silentetrue)
        {
            try { deducionesanejo(dt.AnejoK, out Deducionesk, out DeducioneskT); }
            catch (Exception ex) { c.trampa(1, ex.Message + " K"); }
        }

        /// <summary>Schedule M's deductions (DeducionesM, DeducionesMT). There is no schedule M window here.</summary>
        private void anejoMcontrol(bool silentetrue)
        {
            try { deducionesanejo(dt.AnejoM, out DeducionesM, out DeducionesMT); }
            catch (Exception ex) { c.trampa(1, ex.Message + " M"); }
        }

        /// <summary>Schedule J: anejoJ is shown (silentetrue false), then its deductions are totalled (DeducionesJ, DeducionesJT).</summary>
        private void anejoJautomatico(bool silentetrue)
        {
            try
            {
                if (!silentetrue)
                {
                    anejoJ anejo = new anejoJ();
                    anejo.Clientid = Clientid;
                    anejo.Servidor = Servidor;
                    anejo.EfileConfirmado = EfileConfirmado;
                    anejo.ShowDialog(this);
                }
                deducionesanejo(dt.AnejoJ, out DeducionesJ, out DeducionesJT);
            }
            catch (Exception ex)
            { c.trampa(1, ex.Message + " J"); }
        }
    }
}
