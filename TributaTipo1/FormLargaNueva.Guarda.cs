/*
 * Collects the long form's text boxes, check boxes and computed fields into one slot-numbered
 * string array and saves it, after a last pass of field checks when the form closes. The closing
 * handler runs these steps in a fixed order: an optional wait dialog, the credit step when
 * flagged, salir, suma, juiciofinal, a one-time anejoOautomatico step, then guarda. juiciofinal
 * clears, reformats and confirms fields first, so guarda saves the corrected values. guarda also
 * copies several amounts and bank details into efas and calls efas.guarda only when
 * efas.EfileConfirmado is 0.
 */
using System;
using System.Windows.Forms;
using automlib;

namespace TributaTipo1
{
	public partial class FormLargaNueva : Form
	{
		/// <summary>
		/// Builds the array and sets the efas amount fields on every call, but only writes when
		/// efas.EfileConfirmado was 0 at the start. With any other value the efas fields still
		/// change in memory, yet nothing is written.
		/// </summary>
		private void guarda()
		{
			try
			{
				// The flag is read once here, so a change to EfileConfirmado later in the method
				// does not affect whether this call saves.
				bool flag = false;
				if (efas.EfileConfirmado == 0)
				{
					flag = true;
				}
				// The slot index is the storage position of each value. Slot 0 and the gaps never
				// assigned below (for example 90, 101–110 and 147–159) stay null in the saved
				// array.
				string[] array = new string[500];
				// For slots 1 to 88 the index equals the text box number, so textBoxN lands in
				// slot N.
				array[1] = textBox1.Text;
				array[2] = textBox2.Text;
				array[3] = textBox3.Text;
				array[4] = textBox4.Text;
				array[5] = textBox5.Text;
				array[6] = textBox6.Text;
				array[7] = textBox7.Text;
				array[8] = textBox8.Text;
				array[9] = textBox9.Text;
				array[10] = textBox10.Text;
				array[11] = textBox11.Text;
				array[12] = textBox12.Text;
				array[13] = textBox13.Text;
				array[14] = textBox14.Text;
				array[15] = textBox15.Text;
				array[16] = textBox16.Text;
				array[17] = textBox17.Text;
				array[18] = textBox18.Text;
				array[19] = textBox19.Text;
				array[20] = textBox20.Text;
				array[21] = textBox21.Text;
				array[22] = textBox22.Text;
				array[23] = textBox23.Text;
				array[24] = textBox24.Text;
				array[25] = textBox25.Text;
				array[26] = textBox26.Text;
				array[27] = textBox27.Text;
				array[28] = textBox28.Text;
				array[29] = textBox29.Text;
				array[30] = textBox30.Text;
				array[31] = textBox31.Text;
				array[32] = textBox32.Text;
				array[33] = textBox33.Text;
				array[34] = textBox34.Text;
				array[35] = textBox35.Text;
				array[36] = textBox36.Text;
				array[37] = textBox37.Text;
				array[38] = textBox38.Text;
				array[39] = textBox39.Text;
				array[40] = textBox40.Text;
				array[41] = textBox41.Text;
				array[42] = textBox42.Text;
				array[43] = textBox43.Text;
				array[44] = textBox44.Text;
				array[45] = textBox45.Text;
				array[46] = textBox46.Text;
				array[47] = textBox47.Text;
				array[48] = textBox48.Text;
				array[49] = textBox49.Text;
				array[50] = textBox50.Text;
				// textBox50 is stored twice: in slot 50 and in efas.ContribucionDeterminada.
				efas.ContribucionDeterminada = textBox50.Text;
				array[51] = textBox51.Text;
				array[52] = textBox52.Text;
				array[53] = textBox53.Text;
				array[54] = textBox54.Text;
				array[55] = textBox55.Text;
				array[56] = textBox56.Text;
				array[57] = textBox57.Text;
				array[58] = textBox58.Text;
				array[59] = textBox59.Text;
				array[60] = textBox60.Text;
				array[61] = textBox61.Text;
				array[62] = textBox62.Text;
				array[63] = textBox63.Text;
				array[64] = textBox64.Text;
				array[65] = textBox65.Text;
				array[66] = textBox66.Text;
				array[67] = textBox67.Text;
				array[68] = textBox68.Text;
				array[69] = textBox69.Text;
				array[70] = textBox70.Text;
				array[71] = textBox71.Text;
				array[72] = textBox72.Text;
				array[73] = textBox73.Text;
				array[74] = textBox74.Text;
				array[75] = textBox75.Text;
				array[76] = textBox76.Text;
				array[77] = textBox77.Text;
				array[78] = textBox78.Text;
				array[79] = textBox79.Text;
				array[80] = textBox80.Text;
				// Trimming is written back into the boxes before copying, so both the saved slot
				// and the visible text lose surrounding spaces for 81 to 85.
				textBox81.Text = textBox81.Text.Trim();
				textBox82.Text = textBox82.Text.Trim();
				array[81] = textBox81.Text;
				array[82] = textBox82.Text;
				textBox83.Text = textBox83.Text.Trim();
				array[83] = textBox83.Text;
				textBox84.Text = textBox84.Text.Trim();
				textBox85.Text = textBox85.Text.Trim();
				array[84] = textBox84.Text;
				array[85] = textBox85.Text;
				array[86] = textBox86.Text;
				array[87] = textBox87.Text;
				array[88] = textBox88.Text;
				// These efas amounts come straight from the box text, with no parsing, and are set
				// whether or not the save below happens.
				efas.DeudaContributiva = textBox74.Text;
				efas.pagoaefectuarElectr = textBox75.Text;
				efas.Intereses = textBox76.Text;
				efas.Recargoypenalis = textBox79.Text;
				efas.CantidadaReintBruto = textBox69.Text;
				efas.EstuarioPutoBalance = textBox71.Text;
				efas.UPRaportacion = textBox72.Text;
				efas.CantidadaReintNeto = textBox73.Text;
				efas.Estadoprso = estadopersonalfinalano;
				efas.ContribucionEstimada = textBox70.Text;
				// Bank details go to efas only when textBox69 parses above zero. Otherwise the
				// four efas bank fields keep whatever they held before this call.
				if (c.tranformacadealong(textBox69.Text) > 0L)
				{
					efas.Numeroderuta = textBox83.Text;
					efas.Numerodesucuenta = textBox81.Text;
					efas.cuentaANOMBREDE = textBox84.Text;
					efas.cuentaANOMBREDEY = textBox85.Text;
				}
				array[89] = textBox89.Text;
				// Each check box is stored as "1" or "0". The index does not always match the box
				// number: checkBox1–6 go to slots 91–96, checkBox9 and checkBox10 to 99 and 100,
				// and checkBox12–44 to 112–144.
				if (checkBox1.Checked)
				{
					array[91] = "1";
				}
				else
				{
					array[91] = "0";
				}
				if (checkBox2.Checked)
				{
					array[92] = "1";
				}
				else
				{
					array[92] = "0";
				}
				if (checkBox3.Checked)
				{
					array[93] = "1";
				}
				else
				{
					array[93] = "0";
				}
				if (checkBox4.Checked)
				{
					array[94] = "1";
				}
				else
				{
					array[94] = "0";
				}
				if (checkBox5.Checked)
				{
					array[95] = "1";
				}
				else
				{
					array[95] = "0";
				}
				if (checkBox6.Checked)
				{
					array[96] = "1";
				}
				else
				{
					array[96] = "0";
				}
				if (checkBox97.Checked)
				{
					array[97] = "1";
				}
				else
				{
					array[97] = "0";
				}
				if (checkBox98.Checked)
				{
					array[98] = "1";
				}
				else
				{
					array[98] = "0";
				}
				if (checkBox9.Checked)
				{
					array[99] = "1";
				}
				else
				{
					array[99] = "0";
				}
				if (checkBox10.Checked)
				{
					array[100] = "1";
				}
				else
				{
					array[100] = "0";
				}
				if (checkBox111.Checked)
				{
					array[111] = "1";
				}
				else
				{
					array[111] = "0";
				}
				if (checkBox12.Checked)
				{
					array[112] = "1";
				}
				else
				{
					array[112] = "0";
				}
				if (checkBox13.Checked)
				{
					array[113] = "1";
				}
				else
				{
					array[113] = "0";
				}
				if (checkBox14.Checked)
				{
					array[114] = "1";
				}
				else
				{
					array[114] = "0";
				}
				if (checkBox15.Checked)
				{
					array[115] = "1";
				}
				else
				{
					array[115] = "0";
				}
				if (checkBox16.Checked)
				{
					array[116] = "1";
				}
				else
				{
					array[116] = "0";
				}
				if (checkBox17.Checked)
				{
					array[117] = "1";
				}
				else
				{
					array[117] = "0";
				}
				if (checkBox18.Checked)
				{
					array[118] = "1";
				}
				else
				{
					array[118] = "0";
				}
				if (checkBox19.Checked)
				{
					array[119] = "1";
				}
				else
				{
					array[119] = "0";
				}
				if (checkBox20.Checked)
				{
					array[120] = "1";
				}
				else
				{
					array[120] = "0";
				}
				if (checkBox21.Checked)
				{
					array[121] = "1";
				}
				else
				{
					array[121] = "0";
				}
				if (checkBox22.Checked)
				{
					array[122] = "1";
				}
				else
				{
					array[122] = "0";
				}
				if (checkBox23.Checked)
				{
					array[123] = "1";
				}
				else
				{
					array[123] = "0";
				}
				// checkBox24 sets TipocuentaCheke1aorro2 to "1" and checkBox25 sets it to "2".
				// Because 25 is tested second, having both checked ends with "2". Having neither
				// checked leaves the previous value unchanged.
				if (checkBox24.Checked)
				{
					array[124] = "1";
					efas.TipocuentaCheke1aorro2 = "1";
				}
				else
				{
					array[124] = "0";
				}
				if (checkBox25.Checked)
				{
					array[125] = "1";
					efas.TipocuentaCheke1aorro2 = "2";
				}
				else
				{
					array[125] = "0";
				}
				if (checkBox26.Checked)
				{
					array[126] = "1";
				}
				else
				{
					array[126] = "0";
				}
				if (checkBox27.Checked)
				{
					array[127] = "1";
				}
				else
				{
					array[127] = "0";
				}
				if (checkBox28.Checked)
				{
					array[128] = "1";
				}
				else
				{
					array[128] = "0";
				}
				if (checkBox29.Checked)
				{
					array[129] = "1";
				}
				else
				{
					array[129] = "0";
				}
				if (checkBox30.Checked)
				{
					array[130] = "1";
				}
				else
				{
					array[130] = "0";
				}
				if (checkBox31.Checked)
				{
					array[131] = "1";
				}
				else
				{
					array[131] = "0";
				}
				if (checkBox32.Checked)
				{
					array[132] = "1";
				}
				else
				{
					array[132] = "0";
				}
				if (checkBox33.Checked)
				{
					array[133] = "1";
				}
				else
				{
					array[133] = "0";
				}
				if (checkBox34.Checked)
				{
					array[134] = "1";
				}
				else
				{
					array[134] = "0";
				}
				if (checkBox35.Checked)
				{
					array[135] = "1";
				}
				else
				{
					array[135] = "0";
				}
				array[136] = checkBox36.Checked ? "1" : "0";
				if (checkBox37.Checked)
				{
					array[137] = "1";
				}
				else
				{
					array[137] = "0";
				}
				if (checkBox38.Checked)
				{
					array[138] = "1";
				}
				else
				{
					array[138] = "0";
				}
				if (checkBox39.Checked)
				{
					array[139] = "1";
				}
				else
				{
					array[139] = "0";
				}
				if (checkBox40.Checked)
				{
					array[140] = "1";
				}
				else
				{
					array[140] = "0";
				}
				if (checkBox41.Checked)
				{
					array[141] = "1";
				}
				else
				{
					array[141] = "0";
				}
				if (checkBox42.Checked)
				{
					array[142] = "1";
				}
				else
				{
					array[142] = "0";
				}
				if (checkBox43.Checked)
				{
					array[143] = "1";
				}
				else
				{
					array[143] = "0";
				}
				if (checkBox44.Checked)
				{
					array[144] = "1";
				}
				else
				{
					array[144] = "0";
				}
				if (checkBox145.Checked)
				{
					array[145] = "1";
				}
				else
				{
					array[145] = "0";
				}
				if (checkBox146.Checked)
				{
					array[146] = "1";
				}
				else
				{
					array[146] = "0";
				}
				// Slots 160 to 165 hold the six permiteNeteoPrimeros3Anos flags in the order L,
				// LC, K, KC, M, MC.
				if (permiteNeteoPrimeros3AnosL)
				{
					array[160] = "1";
				}
				else
				{
					array[160] = "0";
				}
				if (permiteNeteoPrimeros3AnosLC)
				{
					array[161] = "1";
				}
				else
				{
					array[161] = "0";
				}
				if (permiteNeteoPrimeros3AnosK)
				{
					array[162] = "1";
				}
				else
				{
					array[162] = "0";
				}
				if (permiteNeteoPrimeros3AnosKC)
				{
					array[163] = "1";
				}
				else
				{
					array[163] = "0";
				}
				if (permiteNeteoPrimeros3AnosM)
				{
					array[164] = "1";
				}
				else
				{
					array[164] = "0";
				}
				if (permiteNeteoPrimeros3AnosMC)
				{
					array[165] = "1";
				}
				else
				{
					array[165] = "0";
				}
				// These string fields are copied as they are. A field that is still null gives a
				// null slot.
				array[175] = AnejoNcomoprincipalUnosyIRA;
				array[176] = ingresonetodelA2;
				array[178] = variabledebp3apararestab;
				array[179] = DeducioneskAmbos;
				array[180] = DeducionesLAmbos;
				array[181] = DeducionesMAmbos;
				array[182] = ingrescreditopensionadosInform.ToString();
				array[183] = ingrescreditopensionadosInformconyu.ToString();
				if (hay480a)
				{
					array[184] = "1";
				}
				else
				{
					array[184] = "0";
				}
				if (hay480b)
				{
					array[185] = "1";
				}
				else
				{
					array[185] = "0";
				}
				array[189] = AportacionesSistemasgubernamentalesPensionesORretiro7;
				array[190] = AportacionesSistemasgubernamentalesPensionesORretiro7C;
				array[198] = Tubonegocio.ToString();
				array[199] = TubonegocioConyu.ToString();
				array[200] = Deducionesk;
				array[201] = DeducioneskT;
				array[202] = DeducionesN;
				array[203] = DeducionesNT;
				array[204] = DeducionesM;
				array[205] = DeducionesMT;
				array[206] = DeducionesL;
				array[207] = DeducionesLT;
				array[208] = extrade40porjobenesleyW2.ToString();
				array[209] = extrade40porjobenesleyW2C.ToString();
				// Slots 210–214 hold the usar135joben40 flags for w2, K, L, M and N. Slots 215–219
				// hold the same five with the y suffix.
				if (usar135joben40w2)
				{
					array[210] = "1";
				}
				else
				{
					array[210] = "0";
				}
				if (usar135joben40wK)
				{
					array[211] = "1";
				}
				else
				{
					array[211] = "0";
				}
				if (usar135joben40wL)
				{
					array[212] = "1";
				}
				else
				{
					array[212] = "0";
				}
				if (usar135joben40wM)
				{
					array[213] = "1";
				}
				else
				{
					array[213] = "0";
				}
				if (usar135joben40wN)
				{
					array[214] = "1";
				}
				else
				{
					array[214] = "0";
				}
				if (usar135joben40w2y)
				{
					array[215] = "1";
				}
				else
				{
					array[215] = "0";
				}
				if (usar135joben40wKy)
				{
					array[216] = "1";
				}
				else
				{
					array[216] = "0";
				}
				if (usar135joben40wLy)
				{
					array[217] = "1";
				}
				else
				{
					array[217] = "0";
				}
				if (usar135joben40wMy)
				{
					array[218] = "1";
				}
				else
				{
					array[218] = "0";
				}
				if (usar135joben40wNy)
				{
					array[219] = "1";
				}
				else
				{
					array[219] = "0";
				}
				// Slots 230–233 hold the N, K, L and M values. Slots 234–237 hold their C
				// counterparts in the same order.
				array[230] = extrade40porjobenesleyN.ToString();
				array[231] = extrade40porjobenesleyK.ToString();
				array[232] = extrade40porjobenesleyL.ToString();
				array[233] = extrade40porjobenesleyM.ToString();
				array[234] = extrade40porjobenesleyNC.ToString();
				array[235] = extrade40porjobenesleyKC.ToString();
				array[236] = extrade40porjobenesleyLC.ToString();
				array[237] = extrade40porjobenesleyMC.ToString();
				array[238] = DeducionesJ;
				array[239] = DeducionesJT;
				if (inf487creoHAnual)
				{
					array[240] = "1";
				}
				else
				{
					array[240] = "0";
				}
				if (Medicoa142017Cont)
				{
					array[242] = "1";
				}
				else
				{
					array[242] = "0";
				}
				if (Medicoa142017Yuge)
				{
					array[243] = "1";
				}
				else
				{
					array[243] = "0";
				}
				if (autocalcular)
				{
					array[248] = "1";
				}
				else
				{
					array[248] = "0";
				}
				// Here the box number and slot differ for several boxes: textBox90–92 go to
				// 260–262, and textBox94 and textBox95 go to 264 and 265. 263 and 266–270 match
				// their box numbers.
				array[260] = textBox90.Text;
				array[261] = textBox91.Text;
				array[262] = textBox92.Text;
				array[263] = textBox263.Text;
				array[264] = textBox94.Text;
				array[265] = textBox95.Text;
				array[266] = textBox266.Text;
				array[267] = textBox267.Text;
				array[268] = textBox268.Text;
				array[269] = textBox269.Text;
				array[270] = textBox270.Text;
				array[271] = contribucionTparaCO;
				if (cualificaElanejoT)
				{
					array[275] = "1";
				}
				else
				{
					array[275] = "0";
				}
				if (checkBox277.Checked)
				{
					array[277] = "1";
				}
				else
				{
					array[277] = "0";
				}
				if (checkBox278.Checked)
				{
					array[278] = "1";
				}
				else
				{
					array[278] = "0";
				}
				if (checkBox279.Checked)
				{
					array[279] = "1";
				}
				else
				{
					array[279] = "0";
				}
				if (checkBox280.Checked)
				{
					array[280] = "1";
				}
				else
				{
					array[280] = "0";
				}
				array[281] = textBox281.Text;
				array[282] = textBox282.Text;
				array[283] = textBox283.Text;
				array[284] = IngresoexentoJobenesfedco;
				array[290] = textBox290.Text;
				array[291] = textBox291.Text;
				array[292] = textBox292.Text;
				array[293] = textBox293.Text;
				array[294] = textBox294.Text;
				array[295] = textBox295.Text;
				array[296] = textBox296.Text;
				array[297] = textBox297.Text;
				array[298] = textBox298.Text;
				array[299] = textBox299.Text;
				array[300] = textBox300.Text;
				array[301] = textBox301.Text;
				array[302] = textBox302.Text;
				array[303] = textBox303.Text;
				array[304] = textBox304.Text;
				array[305] = textBox305.Text;
				array[306] = textBox306.Text;
				array[307] = textBox307.Text;
				array[308] = textBox308.Text;
				array[309] = textBox309.Text;
				array[310] = textBox310.Text;
				array[312] = Ley135_2014500Contry.ToString();
				array[315] = dendientes.ToString();
				array[316] = ingresoCOparaAnejoX;
				array[317] = ingresoCOparaAnejoXyuge;
				if (contribquierecoX)
				{
					array[318] = "1";
				}
				else
				{
					array[318] = "0";
				}
				if (conyuquierecoX)
				{
					array[319] = "1";
				}
				else
				{
					array[319] = "0";
				}
				if (checkBox320.Checked)
				{
					array[320] = "1";
				}
				else
				{
					array[320] = "0";
				}
				array[321] = anualparaIcreditotrabajo7AnejoHc.ToString();
				array[322] = anualparaIcreditotrabajo7AnejoHcy.ToString();
				array[325] = calculadoralineaporcientodescuento.ToString();
				array[326] = calculadoralineaporcientodescuentoC.ToString();
				if (checkBox330.Checked)
				{
					array[330] = "1";
				}
				else
				{
					array[330] = "0";
				}
				if (checkBox331.Checked)
				{
					array[331] = "1";
				}
				else
				{
					array[331] = "0";
				}
				// checkBox145 overrides the two answers above: when it is checked, slots 330 and
				// 331 are saved as "0" whatever checkBox330 and checkBox331 show. This must stay
				// after those two assignments.
				if (checkBox145.Checked)
				{
					array[330] = "0";
					array[331] = "0";
				}
				array[350] = textBox350.Text;
				array[355] = creditoscontrybdeCO;
				array[360] = ELbuferDElB2;
				array[361] = ELbuferDElB3;
				array[362] = ELbuferDElB4;
				array[363] = ELbuferDElB41;
				array[364] = ELbuferDElB5;
				array[375] = IngresopensuionYu.ToString();
				array[376] = Ingresopension.ToString();
				array[377] = OtrosIngresosCtCo;
				array[378] = OtrosIngresosCtCoCony;
				// Write order when allowed: the main array under clien plus dt.FLargaN, then
				// efas.guarda, then the two optional arrays, then daley142017 under a key built
				// with dt.FLargaco rather than dt.FLargaN.
				if (flag)
				{
					c.encripta = false;
					c.encripta = true;
					c.GuardadatabinI(array, clien + dt.FLargaN, Servidor);
					efas.guarda();

					// Each optional array is written only when it exists. When it is null, no
					// write is made for that key in this call.
					if (singresosconyuParacredit != null)
					{
						c.GuardadatabinI(singresosconyuParacredit, clien + "creditoT" + dt.FLargaN, Servidor);
					}
					if (singresoscontryparaTrabajo != null)
					{
						c.GuardadatabinI(singresoscontryparaTrabajo, clien + "creditoT2" + dt.FLargaN, Servidor);
					}
					c.GuardadatabinI(daley142017, clien + "sh" + dt.FLargaco, Servidor);
				}
			}
			catch (Exception)
			{
				// Any exception, including one from a save call, ends the method here. Steps after
				// the failing one are skipped, so a failed first write also skips efas.guarda and
				// the remaining writes.
				c.trampa(1, "fallorutina al empesar fl2");
			}
		}

		/// <summary>
		/// Applies consistency rules between related fields, marks problem fields in red, and asks
		/// the user to confirm nonzero contribution amounts. Declining an amount clears it and
		/// reruns suma. An exception stops the remaining rules and does not propagate.
		/// </summary>
		private void juiciofinal(bool severotrue)
		{
			try
			{
				// checkBox2 excludes a group of other answers: when it is checked, those check
				// boxes and text fields are cleared so they are not saved alongside it.
				if (checkBox2.Checked)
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
				}
				// Likewise, checkBox38 excludes checkBox37, checkBox39, checkBox40 and the two
				// text boxes 91 and 92.
				if (checkBox38.Checked)
				{
					checkBox37.Checked = false;
					checkBox39.Checked = false;
					checkBox40.Checked = false;
					textBox91.Text = "";
					textBox92.Text = "";
				}
				// If the reformatted textBox89 comes back empty while checkBox32 is checked, the
				// box is shown in red and checkBox32 is unchecked, so slot 132 is saved as "0".
				textBox89.Text = c.formatear_seguro_sexsual(textBox89.Text, 1);
				if (textBox89.Text == "")
				{
					if (checkBox32.Checked)
					{
						textBox89.ForeColor = System.Drawing.Color.Red;
						checkBox32.Checked = false;
					}
				}

				// Exact, case-sensitive comparison of the two account boxes; any difference turns
				// textBox81 red. It runs before guarda trims them, so surrounding spaces alone can
				// cause a mismatch.
				if (textBox81.Text != textBox82.Text)
				{
					textBox81.BackColor = System.Drawing.Color.Red;
				}
				else
				{
					textBox81.BackColor = System.Drawing.Color.White;
				}
				// If neither checkBox18 nor checkBox27 is checked, message 10 is shown, unless
				// SOysilente suppresses messages.
				int num = 0;
				if (checkBox18.Checked)
				{
					num++;
				}
				if (checkBox27.Checked)
				{
					num++;
				}
				if (num == 0 && !SOysilente)
				{
					mesagee(10);
				}
				// An empty textBox33 or textBox34 clears textBox35.
				if (textBox33.Text == "")
				{
					textBox35.Text = "";
				}
				else
				{
					textBox33.Text = c.formatear_seguro_sexsual(textBox33.Text, 1);
					textBox33.Text = c.listaldedependientes(textBox33.Text, Heading, Clientid, Servidor, false);
				}
				if (textBox34.Text == "")
				{
					textBox35.Text = "";
				}
				else
				{
					textBox34.Text = c.quitacaracteresEspeciales(textBox34.Text);
					textBox34.Text = textBox34.Text.Trim();
					textBox34.Text = c.quitacnumerosconsecutybo(textBox34.Text, textBox34.Text.Length);
				}
				if (textBox30.Text == "")
				{
					textBox31.Text = "";
				}
				else
				{
					textBox30.Text = c.formatear_seguro_sexsual(textBox30.Text, 1);
					textBox30.Text = c.listaldedependientes(textBox30.Text, Heading, Clientid, Servidor, false);
				}
				// This runs after the two checks above, so the three boxes are cleared together.
				// For example, with 33 empty, 34 "X" and 35 "Y": 35 is cleared at the first check,
				// then this step clears 34 as well.
				if (textBox35.Text == "")
				{
					textBox34.Text = "";
					textBox33.Text = "";
				}
				// When textBox80 parses above zero and autocalcular is on, all bank fields and
				// both account-type boxes are wiped. In guarda, TipocuentaCheke1aorro2 then keeps
				// its earlier value.
				long num2 = c.tranformacadealong(textBox80.Text);
				if (num2 > 0L)
				{
					if (autocalcular)
					{
						if (!SOysilente)
						{
							mesagee(4);
						}
						textBox81.Text = "";
						textBox82.Text = "";
						textBox83.Text = "";
						textBox84.Text = "";
						textBox85.Text = "";
						checkBox24.Checked = false;
						checkBox25.Checked = false;
					}
				}
				// num2 is reused as a counter. With no account type checked, the two
				// account-holder name boxes are cleared.
				num2 = 0L;
				if (checkBox24.Checked)
				{
					num2 += 1L;
				}
				if (checkBox25.Checked)
				{
					num2 += 1L;
				}
				if (num2 == 0L)
				{
					textBox84.Text = "";
					textBox85.Text = "";
				}
				// Each contribution amount must be confirmed by the user. Declining clears the
				// amount and recalculates with suma, so the refund and balance saved follow.
				if (c.tranformacadealong(textBox72.Text) > 0L && MessageBox.Show(this, "ESTA DE ACUERDO CON LA CANTIDAD APORTADA AL FONDO ESPECIAL PARA LA UPR", "TRIBUTA", MessageBoxButtons.YesNo) != DialogResult.Yes)
				{
					textBox72.Text = "";
					suma();
				}
				if (c.tranformacadealong(textBox71.Text) > 0L && MessageBox.Show(this, "ESTA DE ACUERDO CON LA CANTIDAD APORTADA AL FONDO ESPECIAL PARA EL ESTUARIO", "TRIBUTA", MessageBoxButtons.YesNo) != DialogResult.Yes)
				{
					textBox71.Text = "";
					suma();
				}
				if (c.tranformacadealong(textBox70.Text) > 0L && MessageBox.Show(this, "ESTA DE ACUERDO CON LA CANTIDAD APORTADA A LA ESTIMADA", "TRIBUTA", MessageBoxButtons.YesNo) != DialogResult.Yes)
				{
					textBox70.Text = "";
					suma();
				}
				// For Estadopersonalfinalano "2", textBox11 and textBox2 are kept only if
				// checkBox10 or checkBox26 is checked; otherwise both are emptied.
				if (Estadopersonalfinalano == "2")
				{
					int num3 = 0;
					if (checkBox10.Checked)
					{
						num3++;
					}
					if (checkBox26.Checked)
					{
						num3++;
					}
					if (num3 == 0)
					{
						textBox11.Text = "";
						textBox2.Text = "";
					}
				}
			}
			catch (Exception)
			{
				// A failure in any rule stops the remaining rules, and closing continues.
				c.trampa(1, "Error Posible No Hay Data Guardada");
			}
		}

		/// <summary>
		/// Setting e.Cancel does not end this method. Every step below still runs on each close
		/// attempt, including the final guarda, so data is saved even when the close is cancelled.
		/// </summary>
		private void FormLargaNueva_FormClosing(object sender, FormClosingEventArgs e)
		{
			if (!SOysilente)
			{
				// Shown modally and disposed right after it returns, so the closing steps below
				// start only once it is dismissed.
				FormFavorEsperer formFavorEsperer = new FormFavorEsperer
				{
					label1 = 
					{
						Text = "PROCESANDO"
					},
					pausar = true
				};
				formFavorEsperer.ShowDialog(this);
				formFavorEsperer.Dispose();
			}
			// When the credit flag is set, the credit step runs and this close is cancelled, but
			// the rest of the handler still executes.
			if (Flagdecreditotrabajo)
			{
				suma();
				CREDITOPORTRABAJO(false);
				e.Cancel = true;
			}
			// suma runs before juiciofinal so the confirmation prompts show freshly computed
			// amounts. juiciofinal can call suma again if an amount is declined.
			salir(sender, 2);
			suma();
			juiciofinal(true);
			// rononeceO makes this step happen once per form instance. The first close attempt
			// opens anejoOautomatico and cancels. A later attempt skips it and can close.
			if (!UsarCO && !rononeceO)
			{
				anejoOautomatico(true);
				rononeceO = true;
				e.Cancel = true;
			}
			// Runs last so it saves the values after juiciofinal's clearing and any recalculation.
			guarda();
		}

		private void linkLabel5_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
		{
		}
	}
}
