/*
 * Event handlers for a Windows Forms tax-return form: each opens a child schedule form from
 * automlib or a local form, copies the child's outputs back into this form's text boxes or buffer
 * fields, and calls suma() again so the totals reflect them. Most button handlers check first that
 * estadopersonalfinalano is non-empty; when it is empty they do nothing but call mesagee(5), and
 * in many of them only when SOysilente is false. The chained schedule routines run in a set order
 * with suma() between them, so each later step reads totals that include the earlier ones.
 * CREDITOPORTRABAJO reads income either from text boxes or from CO fields, depending on UsarCO,
 * and feeds it to ANEJO_CT. It then decides whether that credit appears in textBox300, and sets
 * Flagdecreditotrabajo to false, or to true if it fails.
 */
using automlib;
using System;
using System.Diagnostics;
using System.Windows.Forms;

namespace TributaTipo1
{
	public partial class FormLargaNueva : Form
	{
		/// <summary>
		/// Labels 151 and 146 show "PROCESANDO" and are reset to "OK" at the end whether or not any
		/// work ran. Schedule F runs only when UsarCO is false and at least one of UsaFInicioa and
		/// UsaFIniciob is set.
		/// </summary>
		private void button11_Click(object sender, EventArgs e)
		{
			label151.Text = "PROCESANDO";
			label146.Text = label151.Text;
			if (estadopersonalfinalano != "")
			{
				informativaB(esenasy: true);
				AnejoBautomat(silentetrue: false);
				suma();
				// num counts how many of the two flags are set, from 0 to 2, and only num > 0
				// matters. For example, UsaFInicioa true and UsaFIniciob false gives 1, which
				// still triggers schedule F.
				int num = 0;
				if (UsaFInicioa)
				{
					num++;
				}
				if (UsaFIniciob)
				{
					num++;
				}
				// Unlike button10_Click, this path also skips schedule F when UsarCO is set.
				if (!UsarCO && num > 0)
				{
					anejoFautomatico(silente: false);
				}
				suma();
			}
			else if (!SOysilente)
			{
				mesagee(5);
			}
			label151.Text = "OK";
			label146.Text = label151.Text;
		}

		/// <summary>
		/// Runs the DD informative step, then schedule IE, with suma() after each so that IE reads
		/// totals that include the informative data.
		/// </summary>
		private void button13_Click(object sender, EventArgs e)
		{
			if (estadopersonalfinalano != "")
			{
				informativaDD(esenasy: true);
				suma();
				anejoieautomatico(sylentetrue: false);
				suma();
			}
			else if (!SOysilente)
			{
				mesagee(5);
			}
		}

		/// <summary>
		/// informativa487c runs first, and inf487creoHAnual is read right after it returns to
		/// decide whether schedule H runs. Schedules B and IE follow, each with suma(). The
		/// nesesitaDDDD and nesesitaf flags gate schedules D and F.
		/// </summary>
		private void button2_Click(object sender, EventArgs e)
		{
			label151.Text = "PROCESANDO";
			label146.Text = label151.Text;
			if (estadopersonalfinalano != "")
			{
				informativa487c(esenasy: true);
				if (inf487creoHAnual)
				{
					anejoHautomatico(sylentetru: false);
				}
				suma();
				AnejoBautomat(silentetrue: false);
				suma();
				anejoieautomatico(sylentetrue: false);
				suma();
				if (nesesitaDDDD)
				{
					anejoDllamar("");
				}
				if (nesesitaf)
				{
					anejoFautomatico(silente: false);
				}
				// CREDITOPORTRABAJO sets this flag back to false when it succeeds and to true when
				// it throws.
				Flagdecreditotrabajo = true;
			}
			else if (!SOysilente)
			{
				mesagee(5);
			}
			label151.Text = "OK";
			label146.Text = label151.Text;
		}

		private void linkLabel5_LinkClicked_1(object sender, LinkLabelLinkClickedEventArgs e)
		{
		}

		private void linkLabel29_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
		{
			Anejoq1automat(sylentetrue: false);
		}

		/// <summary>
		/// The anejoQ1 form is always shown modally and the parameter is not read. After it closes,
		/// its two outputs are formatted into textBox27 and textBox28, which anejox,
		/// CREDITOPORTRABAJO and Sumaingresosparael9295 later add up. An exception is passed to
		/// c.trampa instead of being rethrown, and any box already assigned before the failure
		/// keeps its new value.
		/// </summary>
		private void Anejoq1automat(bool sylentetrue)
		{
			try
			{
				anejoQ1 anejoQ = new anejoQ1();
				anejoQ.Ano = Ano;
				anejoQ.Servidor = Servidor;
				anejoQ.UsarCO = UsarCO;
				anejoQ.Clientid = Clientid;
				anejoQ.EfileConfirmado = EfileConfirmado;
				anejoQ.ShowDialog(this);
				textBox27.Text = c.FormatNumeroComayCent(anejoQ.salidaparlarga1.ToString(), 8);
				textBox28.Text = c.FormatNumeroComayCent(anejoQ.textBox65.Text, 8);
				anejoQ.Dispose();
			}
			catch (Exception)
			{
				c.trampa(1, "Error fl linkLabel40_LinkClicked");
			}
		}

		private void linkLabel5_LinkClicked_2(object sender, LinkLabelLinkClickedEventArgs e)
		{
		}

		/// <summary>
		/// With silente set, the schedule loads and totals its data without appearing and is then
		/// closed. Otherwise it is shown modally. UsarCO comes from checkBox111 here, not from the
		/// UsarCO field, and nothing is copied back into this form.
		/// </summary>
		private void anejoUautomatico(bool silente)
		{
			try
			{
				anejoU anejoU = new anejoU();
				anejoU.EfileConfirmado = EfileConfirmado;
				anejoU.Heading = Heading;
				anejoU.Clientid = Clientid;
				anejoU.Estadopersonalfinalano = estadopersonalfinalano;
				anejoU.Ano = Ano;
				anejoU.Servidor = Servidor;
				anejoU.UsarCO = checkBox111.Checked;
				if (silente)
				{
					anejoU.carga();
					anejoU.sumaparaexpo();
					anejoU.Close();
				}
				else
				{
					anejoU.ShowDialog(this);
				}
			}
			catch (Exception)
			{
				c.trampa(1, "Error fl linkLabel6_LinkClicked");
			}
		}

		/// <summary>
		/// Same flow as button11_Click, but without the status labels or schedule B, and schedule F
		/// runs whenever either start flag is set, even in CO mode.
		/// </summary>
		private void button10_Click(object sender, EventArgs e)
		{
			if (estadopersonalfinalano != "")
			{
				informativa(esenasy: true);
				suma();
				int num = 0;
				if (UsaFInicioa)
				{
					num++;
				}
				if (UsaFIniciob)
				{
					num++;
				}
				if (num > 0)
				{
					anejoFautomatico(silente: false);
				}
				suma();
			}
			else if (!SOysilente)
			{
				mesagee(5);
			}
		}

		/// <summary>
		/// Form4807 is owned by the MDI parent. Schedule F is recalculated non-silently after it
		/// closes, with no condition.
		/// </summary>
		private void button12_Click(object sender, EventArgs e)
		{
			if (estadopersonalfinalano != "")
			{
				automlib.Form4807 form = new automlib.Form4807();
				form.estadopersonalfinalano = Estadopersonalfinalano;
				form.Clientid = Clientid;
				form.Servidor = Servidor;
				form.Ano = Ano;
				form.Heading = Heading;
				form.ShowDialog(MdiParent);
				anejoFautomatico(silente: false);
			}
			else if (!SOysilente)
			{
				mesagee(5);
			}
		}

		/// <summary>
		/// Residente comes from checkBox2. Schedule O is recomputed silently only outside CO mode,
		/// while schedule B always runs, followed by suma().
		/// </summary>
		private void button18_Click(object sender, EventArgs e)
		{
			if (estadopersonalfinalano != "")
			{
				automlib.Form4806EC form = new automlib.Form4806EC();
				form.Clientid = Clientid;
				form.Servidor = Servidor;
				form.estadopersonalfinalano = estadopersonalfinalano;
				form.Ano = Ano;
				form.Residente = checkBox2.Checked;
				form.Heading = Heading;
				form.ShowDialog(MdiParent);
				if (!UsarCO)
				{
					anejoOautomatico(sylentetrue: true);
				}
				AnejoBautomat(silentetrue: false);
				suma();
			}
			else if (!SOysilente)
			{
				mesagee(5);
			}
		}

		/// <summary>
		/// In CO mode the remote control step runs, then this form closes and returns, so none of
		/// the schedule chain below runs. Otherwise schedules A, IE, P and O run in that order,
		/// with suma() between them.
		/// </summary>
		private void button17_Click(object sender, EventArgs e)
		{
			if (estadopersonalfinalano != "")
			{
				automlib.Form4807a form = new automlib.Form4807a();
				form.Clientid = Clientid;
				form.Servidor = Servidor;
				form.Ano = Ano;
				form.Heading = Heading;
				form.ShowDialog(MdiParent);
				if (UsarCO)
				{
					anejoCOcontrolrem(sylentetrue: false);
					Close();
					return;
				}
				anejoaautomatico(sylenteSy: false);
				// Lets pending window messages be processed before the totals are recomputed.
				Application.DoEvents();
				suma();
				anejoieautomatico(sylentetrue: false);
				suma();
				suma();
				anejoPautomatico(sylentetrue: false);
				anejoOautomatico(sylentetrue: false);
				suma();
			}
			else if (!SOysilente)
			{
				mesagee(5);
			}
		}

		/// <summary>
		/// Only shows Form4807D; nothing is read back and no totals are recalculated.
		/// </summary>
		private void button15_Click(object sender, EventArgs e)
		{
			if (estadopersonalfinalano != "")
			{
				automlib.Form4807D form = new automlib.Form4807D();
				form.Heading = Heading;
				form.Clientid = Clientid;
				form.Servidor = Servidor;
				form.Ano = Ano;
				form.estadopersonalfinalano = estadopersonalfinalano;
				form.ShowDialog(this);
			}
			else if (!SOysilente)
			{
				mesagee(5);
			}
		}

		/// <summary>
		/// The four Form4806C outputs are each cast to long before they are added, so any
		/// fractional part of a value is dropped. For example, 100.75 + 50.50 becomes 100 + 50 =
		/// 150. The total goes to textBox38, which anejox later adds into its sum.
		/// </summary>
		private void button14_Click(object sender, EventArgs e)
		{
			label151.Text = "PROCESANDO";
			label146.Text = label151.Text;
			if (estadopersonalfinalano != "")
			{
				Form4806C form4806C = new Form4806C();
				form4806C.Heading = Heading;
				form4806C.Clientid = Clientid;
				form4806C.Servidor = Servidor;
				form4806C.estadopersonalfinalano = Estadopersonalfinalano;
				form4806C.Ano = Ano;
				form4806C.ShowDialog(this);
				long num = (long)form4806C.salida;
				num += (long)form4806C.salidaC;
				num += (long)form4806C.salida2;
				num += (long)form4806C.salidaC2;
				textBox38.Text = c.FormatNumeroComayCent(num.ToString(), 8);
				AnejoBautomat(silentetrue: false);
				suma();
			}
			else if (!SOysilente)
			{
				mesagee(5);
			}
			label151.Text = "OK";
			label146.Text = label151.Text;
		}

		/// <summary>
		/// After Form4806CPT closes, schedule B runs, then schedule F unless in CO mode, then
		/// suma() twice.
		/// </summary>
		private void button3_Click(object sender, EventArgs e)
		{
			if (estadopersonalfinalano != "")
			{
				Form4806CPT form4806CPT = new Form4806CPT();
				form4806CPT.Heading = Heading;
				form4806CPT.Clientid = Clientid;
				form4806CPT.Servidor = Servidor;
				form4806CPT.Ano = Ano;
				form4806CPT.estadopersonalfinalano = Estadopersonalfinalano;
				form4806CPT.ShowDialog(this);
				AnejoBautomat(silentetrue: false);
				if (!UsarCO)
				{
					anejoFautomatico(silente: false);
				}
				suma();
				suma();
			}
			else if (!SOysilente)
			{
				mesagee(5);
			}
		}

		/// <summary>
		/// View-only: nothing comes back from Form4807b and no recalculation follows.
		/// </summary>
		private void button16_Click(object sender, EventArgs e)
		{
			if (estadopersonalfinalano != "")
			{
				automlib.Form4807b form = new automlib.Form4807b();
				form.Heading = Heading;
				form.Clientid = Clientid;
				form.Servidor = Servidor;
				form.Ano = Ano;
				form.estadopersonalfinalano = Estadopersonalfinalano;
				form.ShowDialog(this);
			}
			else if (!SOysilente)
			{
				mesagee(5);
			}
		}

		/// <summary>
		/// View-only: nothing comes back from Form4806F and no recalculation follows.
		/// </summary>
		private void button19_Click(object sender, EventArgs e)
		{
			if (estadopersonalfinalano != "")
			{
				automlib.Form4806F form = new automlib.Form4806F();
				form.Heading = Heading;
				form.Clientid = Clientid;
				form.Servidor = Servidor;
				form.Ano = Ano;
				form.estadopersonalfinalano = Estadopersonalfinalano;
				form.ShowDialog(this);
			}
			else if (!SOysilente)
			{
				mesagee(5);
			}
		}

		private void linkLabel18_LinkClicked_1(object sender, LinkLabelLinkClickedEventArgs e)
		{
			anejoRllamar(sylentetrue: false);
		}

		private void linkLabel20_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
		{
			anejoUautomatico(silente: false);
		}

		/// <summary>
		/// The 1098 informative step and schedule A run only when checkBox111 is unchecked. The two
		/// trailing suma() calls run even when estadopersonalfinalano is empty.
		/// </summary>
		private void button4_Click(object sender, EventArgs e)
		{
			if (estadopersonalfinalano != "")
			{
				if (!checkBox111.Checked)
				{
					informativa1098(esenasy: true);
					// l1099sola is true only for the duration of the silent schedule A call, and
					// it is cleared right after.
					l1099sola = true;
					anejoaautomatico(sylenteSy: true);
					l1099sola = false;
					suma();
				}
			}
			else if (!SOysilente)
			{
				mesagee(5);
			}
			suma();
			suma();
		}

		/// <summary>
		/// Opens anejoch as a non-modal MDI child. Top and Left are assigned after Show(), so the
		/// window is moved to the corner once it exists. Exception text goes to c.trampa prefixed
		/// with "14".
		/// </summary>
		private void linkLabel5_LinkClicked_3(object sender, LinkLabelLinkClickedEventArgs e)
		{
			try
			{
				anejoch anejoch = new anejoch();
				anejoch.Clientid = Clientid;
				anejoch.Servidor = Servidor;
				anejoch.Ano = Ano;
				anejoch.EfileConfirmado = EfileConfirmado;
				anejoch.Heading = Heading;
				anejoch.datasalidasyactivado = datasalidasyactivado;
				anejoch.MdiParent = MdiParent;
				if (Clientid != null)
				{
					anejoch.Text = "Anejo CH";
				}
				anejoch.Show();
				anejoch.Top = 0;
				anejoch.Left = 0;
			}
			catch (Exception ex)
			{
				c.trampa("14" + ex.Message);
			}
		}

		/// <summary>
		/// Runs schedules F, A2, B (silent) and IE in that order, each followed by suma(), and
		/// label146 tracks progress before being cleared. Here mesagee(5) is shown for an empty
		/// estadopersonalfinalano regardless of SOysilente.
		/// </summary>
		private void linkLabel22_LinkClicked_1(object sender, LinkLabelLinkClickedEventArgs e)
		{
			int num = 0;
			if (num == 0)
			{
				Application.DoEvents();
				label146.Text = "PROCESANDO ANEJO F FAVOR ESPERAR";
				if (estadopersonalfinalano != "")
				{
					anejoFautomatico(silente: false);
					suma();
					label146.Text = "OK";
					anejoA2auto(anejomuestrarvariableTrue: true);
					suma();
					AnejoBautomat(silentetrue: true);
					suma();
					anejoieautomatico(sylentetrue: false);
					suma();
					label146.Text = "";
					Flagdecreditotrabajo = true;
				}
				else
				{
					mesagee(5);
				}
			}
		}

		/// <summary>
		/// Passes the session values to Formtrapseci and shows it modally; nothing is read back.
		/// </summary>
		private void button5_Click(object sender, EventArgs e)
		{
			Formtrapseci formtrapseci = new Formtrapseci();
			formtrapseci.datasalidasyactivado = datasalidasyactivado;
			formtrapseci.EfileConfirmado = EfileConfirmado;
			formtrapseci.Servidor = Servidor;
			formtrapseci.Clientid = Clientid;
			formtrapseci.Ano = Ano;
			formtrapseci.Heading = Heading;
			formtrapseci.ShowDialog(this);
		}

		/// <summary>
		/// radioButton2 is hidden before the help form is shown. Its textBox9 is copied into
		/// textBox270, the same box that detalle8silente writes.
		/// </summary>
		private void linkLabel4_LinkClicked_1(object sender, LinkLabelLinkClickedEventArgs e)
		{
			Formworkhelp185 formworkhelp = new Formworkhelp185();
			formworkhelp.Ano = Ano;
			formworkhelp.EfileConfirmado = EfileConfirmado;
			formworkhelp.Clientid = Clientid;
			formworkhelp.Servidor = Servidor;
			formworkhelp.radioButton2.Visible = false;
			formworkhelp.ShowDialog(this);
			textBox270.Text = formworkhelp.textBox9.Text;
		}

		/// <summary>
		/// Presets Detalle8's check boxes. When estadopersonalfinalano is "1" outside CO mode,
		/// boxes 3 and 4 are checked; in CO mode or with any other value, boxes 1 and 4 are
		/// checked. Boxes 2 and 5 are cleared in every branch. In silent mode carga() runs without
		/// showing the form, and in either mode textBox10 is copied into textBox270.
		/// </summary>
		private long detalle8silente(bool silentetrue)
		{
			long num = 0L;
			automlib.Detalle8 detalle = new automlib.Detalle8();
			detalle.Ano = Ano;
			if (estadopersonalfinalano == "1")
			{
				if (!UsarCO)
				{
					detalle.checkBox3.Checked = true;
					detalle.checkBox2.Checked = false;
					detalle.checkBox1.Checked = false;
					detalle.checkBox4.Checked = true;
					detalle.checkBox5.Checked = false;
				}
				else
				{
					detalle.checkBox3.Checked = false;
					detalle.checkBox2.Checked = false;
					detalle.checkBox1.Checked = true;
					detalle.checkBox4.Checked = true;
					detalle.checkBox5.Checked = false;
				}
			}
			else
			{
				detalle.checkBox1.Checked = true;
				detalle.checkBox2.Checked = false;
				detalle.checkBox3.Checked = false;
				detalle.checkBox4.Checked = true;
				detalle.checkBox5.Checked = false;
			}
			detalle.Servidor = Servidor;
			detalle.Clientid = Clientid;
			if (!silentetrue)
			{
				detalle.ShowDialog(Owner);
			}
			else
			{
				detalle.carga();
			}
			textBox270.Text = detalle.textBox10.Text;
			// Only the silent path closes the form here; the dialog path has already closed when
			// ShowDialog returned.
			if (silentetrue)
			{
				detalle.Close();
			}
			return num;
		}

		/// <summary>
		/// Focusing textBox100 forwards to salir with code 1.
		/// </summary>
		private void textBox100_Enter(object sender, EventArgs e)
		{
			salir(sender, 1);
		}

		private void linkLabel26_LinkClicked_1(object sender, LinkLabelLinkClickedEventArgs e)
		{
			automlib.FormManual formManual = new automlib.FormManual();
			formManual.ShowDialog(this);
		}

		/// <summary>
		/// Detalle7 is shown modally over the MDI parent, and nothing is read back.
		/// </summary>
		private void linkLabel27_LinkClicked_1(object sender, LinkLabelLinkClickedEventArgs e)
		{
			automlib.Detalle7 detalle = new automlib.Detalle7();
			detalle.Ano = Ano;
			detalle.Clientid = Clientid;
			detalle.Servidor = Servidor;
			detalle.Heading = Heading;
			detalle.ShowDialog(MdiParent);
		}

		/// <summary>
		/// The "no" box clears both flags and stops. With the "yes" box, each flag follows its
		/// own box and text, so it is cleared again when either is emptied.
		/// </summary>
		private void setealey142017()
		{
			if (checkBox278.Checked)
			{
				Medicoa142017Yuge = false;
				Medicoa142017Cont = false;
				return;
			}
			// When neither checkBox278 nor checkBox277 is checked, both flags keep whatever values
			// they already had.
			if (checkBox277.Checked)
			{
				// Only Length is tested, so text made only of spaces still counts as filled in.
				if (checkBox279.Checked && textBox281.Text.Length > 0)
				{
					Medicoa142017Cont = true;
				}
				else
				{
					Medicoa142017Cont = false;
				}
				if (checkBox280.Checked && textBox282.Text.Length > 0)
				{
					Medicoa142017Yuge = true;
				}
				else
				{
					Medicoa142017Yuge = false;
				}
			}
		}

		/// <summary>
		/// Schedule J runs first. A wait form is then shown as an MDI child, and DoEvents lets it
		/// paint before the silent A and IE steps and the P and O schedules run. parar() ends the
		/// wait form once the last suma() has finished.
		/// </summary>
		private void linkLabel3_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
		{
			if (estadopersonalfinalano != "")
			{
				anejoJautomatico(silentetrue: false);
				FormFavorEsperer formFavorEsperer = new FormFavorEsperer();
				formFavorEsperer.MdiParent = MdiParent;
				formFavorEsperer.Show();
				Application.DoEvents();
				suma();
				anejoaautomatico(sylenteSy: true);
				anejoieautomatico(sylentetrue: true);
				suma();
				suma();
				anejoPautomatico(sylentetrue: false);
				anejoOautomatico(sylentetrue: false);
				suma();
				formFavorEsperer.parar();
				Flagdecreditotrabajo = true;
			}
			else
			{
				mesagee(5);
			}
		}

		/// <summary>
		/// Schedule X opens only when checkBox145 is checked; otherwise the user is asked to answer
		/// that question first.
		/// </summary>
		private void linkLabel30_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
		{
			if (checkBox145.Checked)
			{
				anejox();
			}
			else
			{
				MessageBox.Show(" FAVOR MARCAR SI EN LA PREGUNTA I DEL CUESTIONARIO QUE LEE: Contribución opcional (Sec. 1021.06 ANEJO X) ");
			}
		}

		/// <summary>
		/// Plain pass-through to a backing field; anejox hands this value, and the spouse variant
		/// below, to the AnejoX form.
		/// </summary>
		public string ingresoCOparaAnejoX
		{
			get
			{
				return _ingresoCOparaAnejoX;
			}
			set
			{
				_ingresoCOparaAnejoX = value;
			}
		}

		public string ingresoCOparaAnejoXyuge
		{
			get
			{
				return _ingresoCOparaAnejoXyuge;
			}
			set
			{
				_ingresoCOparaAnejoXyuge = value;
			}
		}

		/// <summary>
		/// Adds 19 income boxes through tranformacadealong and passes the total to AnejoX as
		/// linea2. textBox36 is passed as ingresobrutoajustM only when it parses above zero. The
		/// result is salida1c, plus salida2cy in CO mode; for example, 300 + 200 gives 500 with CO
		/// and 300 without.
		/// </summary>
		private void anejox()
		{
			try
			{
				long num = c.tranformacadealong(textBox16.Text);
				num += c.tranformacadealong(textBox6.Text);
				num += c.tranformacadealong(textBox297.Text);
				num += c.tranformacadealong(textBox9.Text);
				num += c.tranformacadealong(textBox5.Text);
				num += c.tranformacadealong(textBox309.Text);
				num += c.tranformacadealong(textBox308.Text);
				num += c.tranformacadealong(textBox310.Text);
				num += c.tranformacadealong(textBox22.Text);
				num += c.tranformacadealong(textBox27.Text);
				num += c.tranformacadealong(textBox28.Text);
				num += c.tranformacadealong(textBox55.Text);
				num += c.tranformacadealong(textBox38.Text);
				num += c.tranformacadealong(textBox31.Text);
				num += c.tranformacadealong(textBox283.Text);
				num += c.tranformacadealong(textBox302.Text);
				num += c.tranformacadealong(textBox303.Text);
				num += c.tranformacadealong(textBox304.Text);
				num += c.tranformacadealong(textBox306.Text);
				AnejoX anejoX = new AnejoX();
				anejoX.contribquierecoX = contribquierecoX;
				anejoX.conyuquierecoX = conyuquierecoX;
				anejoX.Ano = Ano;
				anejoX.UsarCO = UsarCO;
				anejoX.EfileConfirmado = EfileConfirmado;
				anejoX.Heading = Heading;
				anejoX.lineaquellama = "llp";
				anejoX.Clientid = Clientid;
				anejoX.estadopersonalfinalano = estadopersonalfinalano;
				anejoX.creditoextrangero = textBox47.Text;
				if (c.tranformacadealong(textBox36.Text) > 0)
				{
					anejoX.ingresobrutoajustM = textBox36.Text;
				}
				anejoX.CanIEparachekearajustegradualtotexensionbContry = c.tranformacadealong(CanIEparachekearajustegradualtotexensionbContry);
				anejoX.CanIEparachekearajustegradualtotexensionbConyu = c.tranformacadealong(CanIEparachekearajustegradualtotexensionbConyu);
				anejoX.formalarga = true;
				anejoX.soydiag = true;
				anejoX.ingresoCOparaAnejoX = ingresoCOparaAnejoX;
				anejoX.ingresoCOparaAnejoXyuge = ingresoCOparaAnejoXyuge;
				anejoX.Servidor = Servidor;
				anejoX.linea2 = num;
				anejoX.ShowDialog(this);
				long num2 = 0L;
				num2 = anejoX.salida1c;
				if (UsarCO)
				{
					num2 += anejoX.salida2cy;
				}
				anejoX.Dispose();
				// A zero result checks checkBox146 and clears UsarX, and a positive result sets
				// UsarX. A negative result changes neither, but it is still written to textBox299.
				if (num2 == 0L)
				{
					checkBox146.Checked = true;
					UsarX = false;
				}
				if (num2 > 0L)
				{
					UsarX = true;
				}
				textBox299.Text = c.FormatNumeroComayCent(num2.ToString(), 8);
				suma();
			}
			catch (Exception ex)
			{
				c.trampa("ERROR" + ex.StackTrace);
			}
		}

		/// <summary>
		/// Skipped while checkBox9 is checked. When the schedule throws, anejoB2automatico returns
		/// "", which then replaces the buffer.
		/// </summary>
		private void linkLabel31_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
		{
			if (!checkBox9.Checked)
			{
				if (estadopersonalfinalano != "")
				{
					ELbuferDElB2 = anejoB2automatico(sylentetru: false);
					suma();
				}
				else
				{
					mesagee(5);
				}
			}
		}

		/// <summary>
		/// In CO mode the adjusted gross income is the sum of the two CO strings; for example,
		/// 40000 and 25000 give "65000". Outside CO mode, textBox36 is used only when it parses
		/// above zero; otherwise the income is left unset on the form. The silent path loads,
		/// totals and saves before reading salida. Both paths return it formatted, and the method
		/// returns "" on an exception.
		/// </summary>
		private string anejoB2automatico(bool sylentetru)
		{
			try
			{
				automlib.AnejoBEfile anejoBEfile = new automlib.AnejoBEfile();
				anejoBEfile.EfileConfirmado = EfileConfirmado;
				anejoBEfile.Heading = Heading;
				anejoBEfile.Ano = Ano;
				anejoBEfile.Servidor = Servidor;
				long num = 0L;
				if (UsarCO)
				{
					num += c.tranformacadealong(CoIngresoBrutoajust);
					num += c.tranformacadealong(CoIngresoBrutoajustConyu);
					anejoBEfile.IngresoBrutoajustado = num.ToString();
				}
				else if (c.tranformacadealong(textBox36.Text) > 0)
				{
					anejoBEfile.IngresoBrutoajustado = textBox36.Text;
				}
				anejoBEfile.formacorta = true;
				anejoBEfile.Clientid = Clientid;
				anejoBEfile.estadopersonalfinalano = estadopersonalfinalano;
				if (sylentetru)
				{
					anejoBEfile.carga();
					anejoBEfile.suma();
					anejoBEfile.guarda();
					string result = c.FormatNumeroComayCent(anejoBEfile.salida, 8);
					anejoBEfile.Close();
					return result;
				}
				anejoBEfile.ShowDialog(this);
				return c.FormatNumeroComayCent(anejoBEfile.salida, 8);
			}
			catch (Exception)
			{
				c.trampa(1, "Error fl linkLabel6_LinkClicked");
				return "";
			}
		}

		/// <summary>
		/// Pass-through property; CREDITOPORTRABAJO copies this value and PensionesExentasIECony
		/// into ANEJO_CT.
		/// </summary>
		public long PensionesExentasIE
		{
			get
			{
				return _PensionesExentasIE;
			}
			set
			{
				_PensionesExentasIE = value;
			}
		}

		public long PensionesExentasIECony
		{
			get
			{
				return _PensionesExentasIECony;
			}
			set
			{
				_PensionesExentasIECony = value;
			}
		}

		/// <summary>
		/// Pass-through property; this value and ingreexejobenesc are forwarded unchanged to
		/// ANEJO_CT.
		/// </summary>
		public long ingreexejobenes
		{
			get
			{
				return _ingreexejobenes;
			}
			set
			{
				_ingreexejobenes = value;
			}
		}

		public long ingreexejobenesc
		{
			get
			{
				return _ingreexejobenesc;
			}
			set
			{
				_ingreexejobenesc = value;
			}
		}

		/// <summary>
		/// Builds the ANEJO_CT inputs, gets the credit either silently or by dialog, and decides
		/// whether textBox300 shows it or shows "0". On success Flagdecreditotrabajo is cleared; on
		/// any exception it is set, and c.trampa reports the failure.
		/// </summary>
		private void CREDITOPORTRABAJO(bool silentetrue)
		{
			try
			{
				automlib.ANEJO_CT aNEJO_CT = new automlib.ANEJO_CT();
				aNEJO_CT.EfileConfirmado = EfileConfirmado;
				aNEJO_CT.Heading = Heading;
				aNEJO_CT.Clientid = Clientid;
				aNEJO_CT.Ano = Ano;
				aNEJO_CT.Servidor = Servidor;
				aNEJO_CT.estadopersonalfinalano = Estadopersonalfinalano;
				aNEJO_CT.ingresosumarrcreditotrab = ingresosumarrcreditotrab;
				aNEJO_CT.ingresosumarrcreditotrabc = ingresosumarrcreditotrabc;
				// Outside CO mode everything lands on the primary fields. For example, textBox6 =
				// 20000, textBox16 = 5000 and the two sinrebolsos values of 1000 and 0 give wages
				// of 26000. Other income is 14 boxes plus both schedule H annual amounts.
				if (!UsarCO)
				{
					long num = c.tranformacadealong(textBox6.Text);
					num += c.tranformacadealong(textBox16.Text);
					num += ingresosumarrcreditotrabsinrebolsos;
					num += ingresosumarrcreditotrabsinrebolsosc;
					aNEJO_CT.SalariosSueldospropinas = num;
					long num2 = c.tranformacadealong(textBox23.Text);
					num2 += c.tranformacadealong(textBox24.Text);
					num2 += c.tranformacadealong(textBox25.Text);
					num2 += c.tranformacadealong(textBox26.Text);
					aNEJO_CT.GananciaIndustriaoNegocioCt = num2;
					num2 = c.tranformacadealong(textBox5.Text);
					num2 += c.tranformacadealong(textBox9.Text);
					num2 += c.tranformacadealong(textBox10.Text);
					num2 += c.tranformacadealong(textBox12.Text);
					num2 += c.tranformacadealong(textBox13.Text);
					num2 += c.tranformacadealong(textBox14.Text);
					num2 += c.tranformacadealong(textBox21.Text);
					num2 += c.tranformacadealong(textBox27.Text);
					num2 += c.tranformacadealong(textBox28.Text);
					num2 += c.tranformacadealong(textBox29.Text);
					num2 += c.tranformacadealong(textBox55.Text);
					num2 += c.tranformacadealong(textBox31.Text);
					num2 += c.tranformacadealong(textBox283.Text);
					num2 += c.tranformacadealong(textBox290.Text);
					num2 += anualparaIcreditotrabajo7AnejoHc;
					num2 += anualparaIcreditotrabajo7AnejoHcy;
					aNEJO_CT.OtrosIngresosCt = num2;
				}
				// In CO mode the primary and spouse amounts go into separate fields, and each
				// schedule H annual amount is added to its own person's other income.
				if (UsarCO)
				{
					aNEJO_CT.SalariosSueldospropinas = ingresosCOaverificarparacreditotrabajo;
					aNEJO_CT.SalariosSueldospropinas += ingresosumarrcreditotrabsinrebolsos;
					aNEJO_CT.SalariosSueldospropinasyug = ingresosCOaverificarparacreditotrabajoCony;
					aNEJO_CT.SalariosSueldospropinasyug += ingresosumarrcreditotrabsinrebolsosc;
					aNEJO_CT.GananciaIndustriaoNegocioCTY = c.tranformacadealong(GananciaIndustriaoNegocioCtConyCo);
					aNEJO_CT.GananciaIndustriaoNegocioCt = c.tranformacadealong(GananciaIndustriaoNegocioCtCo);
					long num2 = anualparaIcreditotrabajo7AnejoHc;
					num2 += c.tranformacadealong(OtrosIngresosCtCo);
					aNEJO_CT.OtrosIngresosCt = num2;
					num2 = anualparaIcreditotrabajo7AnejoHcy;
					num2 += c.tranformacadealong(OtrosIngresosCtCoCony);
					aNEJO_CT.OtrosIngresosCtcon = num2;
				}
				// These additions come after both branches, so they apply in CO and non-CO mode
				// alike.
				aNEJO_CT.GananciaIndustriaoNegocioCt += ingresodenegosiosyexentosparacredtrab;
				aNEJO_CT.GananciaIndustriaoNegocioCTY += ingresodenegosiosyexentosparacredtrabc;
				aNEJO_CT.PensionesExentasIE = PensionesExentasIE;
				aNEJO_CT.PensionesExentasIECony = PensionesExentasIECony;
				// Each pension is the federal amount cast to long plus this form's own pension
				// value.
				aNEJO_CT.IngresopensuionYu = (long)IngresoPensionfedy;
				aNEJO_CT.IngresopensuionYu += IngresopensuionYu;
				aNEJO_CT.Ingresopension = (long)IngresoPensionfed;
				aNEJO_CT.Ingresopension += Ingresopension;
				aNEJO_CT.CanIEparachekearajustegradualtotexensionbContry = c.tranformacadealong(CanIEparachekearajustegradualtotexensionbContry);
				aNEJO_CT.CanIEparachekearajustegradualtotexensionbConyu = c.tranformacadealong(CanIEparachekearajustegradualtotexensionbConyu);
				aNEJO_CT.ingreexejobenes = ingreexejobenes;
				aNEJO_CT.ingreexejobenesc = ingreexejobenesc;
				aNEJO_CT.Dependientes = (int)dendientes;
				string text = "";
				// The silent path reads the result without disposing the form; the dialog path
				// disposes it after reading.
				if (silentetrue)
				{
					aNEJO_CT.carga();
					aNEJO_CT.sumaparaexportar();
					text = aNEJO_CT.Salidacreditotrab;
				}
				else
				{
					aNEJO_CT.ShowDialog(this);
					text = aNEJO_CT.Salidacreditotrab;
					aNEJO_CT.Dispose();
				}
				if (!fc.MENORRRDE65ANOS(heding, Ano, 1))
				{
					checkBox320.Visible = true;
				}
				// flag decides whether the credit is shown. checkBox5 being checked, or
				// Heading[38] being "1", turns it off before any age test.
				bool flag = true;
				if (checkBox5.Checked)
				{
					flag = false;
				}
				c.tranformacadealong(textBox36.Text);
				if (Heading[38] == "1")
				{
					flag = false;
				}
				// The age tests and the write to textBox300 happen only once terminodecargar is
				// set; before that, the computed text is discarded.
				if (terminodecargar)
				{
					bool[] array2 = new bool[5];
					// Person 1 is tested with fc.MAYORDEANOS against 18, and person 2 is tested
					// too when estadopersonalfinalano is "1". A false result for either clears
					// flag.
					if (fc.MAYORDEANOS(heding, Ano, 1, 18))
					{
						array2[1] = true;
					}
					if (!array2[1])
					{
						flag = false;
					}
					if (Estadopersonalfinalano == "1")
					{
						if (fc.MAYORDEANOS(heding, Ano, 2, 18))
						{
							array2[2] = true;
						}
						if (!array2[2])
						{
							flag = false;
						}
					}
					label196.Text = dendientes + "";
					if (flag)
					{
						textBox300.Text = text;
					}
					else
					{
						textBox300.Text = "0";
					}
					// checkBox320 overrides everything and forces "0", even when flag is true.
					if (checkBox320.Checked)
					{
						textBox300.Text = "0";
					}
				}
				Flagdecreditotrabajo = false;
			}
			catch (Exception)
			{
				Flagdecreditotrabajo = true;
				c.trampa("Error Trate de nuevo F2");
			}
		}

		/// <summary>
		/// Runs the SP informative step, then schedule B and suma(), and sets Flagdecreditotrabajo,
		/// with the same status-label handling as button11_Click.
		/// </summary>
		private void button6_Click(object sender, EventArgs e)
		{
			label151.Text = "PROCESANDO";
			label146.Text = label151.Text;
			if (estadopersonalfinalano != "")
			{
				informativasp(esenasy: true);
				AnejoBautomat(silentetrue: false);
				suma();
				Flagdecreditotrabajo = true;
			}
			else if (!SOysilente)
			{
				mesagee(5);
			}
			label151.Text = "OK";
			label146.Text = label151.Text;
		}

		private void linkLabel32_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
		{
			Process.Start("http://www.hacienda.gobierno.pr/publicaciones/carta-circular-de-rentas-internas-num-22-02-cc-ri-22-02?fbclid=IwAR34qHi075pSymLsgn05PbmxczMi1xs94O6JtiY_XW-dnIQaxlardAwoLTw");
		}

		/// <summary>
		/// Stores the formatted schedule B3 result; it becomes "" if the schedule throws.
		/// </summary>
		private void linkLabel33_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
		{
			ELbuferDElB3 = anejoB3automatico(silentetrue: false);
		}

		/// <summary>
		/// Dependent counts are parsed from textBox17 and textBox19, and in CO mode they are
		/// replaced by the stored counts. Adjusted gross income follows the same rule as
		/// anejoB2automatico. The returned value is ANEJO_B3's textBox16, formatted, read after
		/// either the silent load-total-save sequence or the dialog.
		/// </summary>
		private string anejoB3automatico(bool silentetrue)
		{
			try
			{
				automlib.ANEJO_B3 aNEJO_B = new automlib.ANEJO_B3();
				aNEJO_B.EfileConfirmado = EfileConfirmado;
				aNEJO_B.Heading = Heading;
				aNEJO_B.residentetodoelano = checkBox2.Checked;
				aNEJO_B.soldadoenelano = checkBox43.Checked;
				aNEJO_B.dependientes = c.tranformacadeainte(textBox17.Text);
				aNEJO_B.dependientescompartidos = c.tranformacadeainte(textBox19.Text);
				if (UsarCO)
				{
					aNEJO_B.dependientes = Cantidaddependientenocompatido;
					aNEJO_B.dependientescompartidos = CantidaddedependienteCompartido;
				}
				aNEJO_B.Ccapitulaciones = checkBox10.Checked;
				aNEJO_B.Ano = Ano;
				aNEJO_B.Servidor = Servidor;
				long num = 0L;
				if (UsarCO)
				{
					num += c.tranformacadealong(CoIngresoBrutoajust);
					num += c.tranformacadealong(CoIngresoBrutoajustConyu);
					aNEJO_B.IngresoBrutoajustado = num.ToString();
				}
				else if (c.tranformacadealong(textBox36.Text) > 0)
				{
					aNEJO_B.IngresoBrutoajustado = textBox36.Text;
				}
				aNEJO_B.formacorta = true;
				aNEJO_B.Clientid = Clientid;
				aNEJO_B.estadopersonalfinalano = estadopersonalfinalano;
				string text = "";
				if (silentetrue)
				{
					aNEJO_B.carga();
					aNEJO_B.suma();
					aNEJO_B.guarda();
					text = c.FormatNumeroComayCent(aNEJO_B.textBox16.Text, 8);
					aNEJO_B.Close();
				}
				else
				{
					aNEJO_B.ShowDialog(this);
					text = c.FormatNumeroComayCent(aNEJO_B.textBox16.Text, 8);
				}
				return text;
			}
			catch (Exception)
			{
				c.trampa(1, "Error fl linkLabel6_LinkClicked");
				return "";
			}
		}

		/// <summary>
		/// Adds 21 income boxes plus the two descuento fields. A total under 100000 returns 0.92
		/// and checks checkBox331; 100000 or more returns 0.95 and checks checkBox330. For example,
		/// 99999 gives 0.92 and 100000 gives 0.95. Because one of the two branches always applies,
		/// the result is never 0.0.
		/// </summary>
		private double Sumaingresosparael9295()
		{
			double num = 0.0;
			long num2 = 0L;
			num2 += c.tranformacadealong(textBox5.Text);
			num2 += c.tranformacadealong(textBox9.Text);
			num2 += c.tranformacadealong(textBox10.Text);
			num2 += c.tranformacadealong(textBox12.Text);
			num2 += c.tranformacadealong(textBox13.Text);
			num2 += c.tranformacadealong(textBox14.Text);
			num2 += c.tranformacadealong(textBox21.Text);
			num2 += c.tranformacadealong(textBox22.Text);
			num2 += c.tranformacadealong(textBox302.Text);
			num2 += c.tranformacadealong(textBox303.Text);
			num2 += c.tranformacadealong(textBox304.Text);
			num2 += c.tranformacadealong(textBox305.Text);
			num2 += c.tranformacadealong(textBox306.Text);
			num2 += c.tranformacadealong(textBox55.Text);
			num2 += c.tranformacadealong(textBox27.Text);
			num2 += c.tranformacadealong(textBox28.Text);
			num2 += c.tranformacadealong(textBox29.Text);
			num2 += c.tranformacadealong(textBox31.Text);
			num2 += c.tranformacadealong(textBox35.Text);
			num2 += c.tranformacadealong(textBox16.Text);
			num2 += c.tranformacadealong(textBox6.Text);
			num2 += calculadoralineaporcientodescuento;
			num2 += calculadoralineaporcientodescuentoC;
			if (num2 < 100000)
			{
				checkBox330.Checked = false;
				checkBox331.Checked = true;
				num = 0.92;
			}
			if (num2 >= 100000)
			{
				checkBox330.Checked = true;
				checkBox331.Checked = false;
				num = 0.95;
			}
			// When checkBox21 or checkBox145 is checked, both boxes are cleared, but the factor
			// chosen above is still returned.
			if (checkBox21.Checked || checkBox145.Checked)
			{
				checkBox330.Checked = false;
				checkBox331.Checked = false;
			}
			return num;
		}

		/// <summary>
		/// Runs schedules M and K silently, the W-2 remote step with its dialog, the dependents
		/// step and schedule IE, and only then opens the work credit dialog.
		/// </summary>
		private void linkLabel35_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
		{
			anejoMcontrol(silentetrue: true);
			anejoKcontrol(silentetrue: true);
			prosesaw2controlremotp(silentetrue: false);
			usaradependientes(syletetru: true);
			anejoieautomatico(sylentetrue: true);
			CREDITOPORTRABAJO(silentetrue: false);
		}

		/// <summary>
		/// salida2 is folded into salida on the child form itself before formatting. The "###,###"
		/// format uses the current culture's group separator: 1200 + 300 gives "1,500", and a total
		/// of 0 gives an empty string.
		/// </summary>
		private void linkLabel36_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
		{
			automlib.AnejoB4 anejoB = new automlib.AnejoB4();
			anejoB.EfileConfirmado = EfileConfirmado;
			anejoB.Heading = Heading;
			anejoB.Ano = Ano;
			anejoB.Servidor = Servidor;
			anejoB.Clientid = Clientid;
			anejoB.estadopersonalfinalano = estadopersonalfinalano;
			anejoB.ShowDialog(this);
			anejoB.salida += anejoB.salida2;
			ELbuferDElB4 = anejoB.salida.ToString("###,###");
			suma();
		}
	}
}
