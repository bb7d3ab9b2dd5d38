/*
 * Builds several numbered statement sections of an XML return with an XmlWriter, reading each
 * section's data from flat string arrays returned by c.BinRecordLectorI. In each array, a DSP
 * entry starts a record and that record's fields sit at fixed offsets after it. Each statement
 * method scans for DSP, keeps the records whose key fields match its arguments, writes one Detail
 * per kept record, and sums chosen columns into totals. Statement18 always writes its element,
 * while statements 25 to 29 write theirs only when something matched. The caller must have the
 * writer positioned where the statement belongs, and on normal completion each method closes every
 * element it opened. Every statement method reports a failure through c.trampa(1, message) and
 * rethrows it, and Valida_FormaLargaxlm checks a saved file and leaves its messages in
 * listaqerrores.
 */
using System.Collections;
using System.Xml;
using automlib;

namespace Garmebex
{
	/// <summary>
	/// Description of CLASE_XLM_LARGA_FORMAT.
	/// </summary>
public partial class ClassXLMLARGA :Clasedata
	{
	/// <summary>
	/// fc is used only to convert date fields, and c reads the record arrays, formats amounts,
	/// turns text into long values and logs exceptions.
	/// </summary>
	Classfechas1 fc = new Classfechas1();
		Cautom c = new Cautom();
		/// <summary>
		/// Filled by Valida_FormaLargaxlm on each call, so it holds the result for the last file
		/// checked.
		/// </summary>
		public string listaqerrores;
				/// <summary>
				/// Only statement18 reads this property; statements 25 to 29 take a parameter with
				/// the same name, which hides it inside those methods.
				/// </summary>
				public string Servidor {get;set;}
		// staement 18
		protected internal void statement18(XmlWriter wlm,string contribullente,string numeroderecord,string anejoqueletoca,string clienteid,string Anoa)
		{
			// Reads three record sets for the same client and writes every matching record from
			// each into one Statement18 element, followed by one total per set.
			try
			{
				// Slots 1, 2 and 3 carry the running current-year totals of sets 1, 2 and 3.
				long[] addm=new long[20];
				string []lectorescritorfloppy;
				// The three reads differ only by the digit between clienteid and AnejoE1, and that
				// digit is repeated as Stm18_Item1 and picks the totals slot.
				lectorescritorfloppy=c.BinRecordLectorI(clienteid+"1"+AnejoE1,Servidor);
				string []lectorescritorfloppye;
				lectorescritorfloppye=c.BinRecordLectorI(clienteid+"2"+AnejoE1,Servidor);
				string []lectorescritorfloppya;
				lectorescritorfloppya=c.BinRecordLectorI(clienteid+"3"+AnejoE1,Servidor);
				string epochaDate="";

				// Opened before any null or match check, so Statement18 and its Totals are written
				// even when no set returns data, with all three totals at zero.
				wlm.WriteStartElement("Statement18");
				if( lectorescritorfloppy!=null)
				{
					for (int i=0;i<lectorescritorfloppy.Length;i++)
					{
						// i advances one entry at a time, so field entries are also compared with
						// DSP, and only an entry equal to DSP starts the field offsets below.
						if (lectorescritorfloppy[i]==DSP)
						{
							// All three keys must agree: record number at i+11, contribullente at
							// i+12 and anejoqueletoca at i+13. C# string == is ordinal and
							// case-sensitive, so "A1" does not match "a1".
							int coincidencias=0;
							if(contribullente==lectorescritorfloppy[i+12])
							{coincidencias++;}
							if(numeroderecord==lectorescritorfloppy[i+11])
							{coincidencias++;}
							if(anejoqueletoca==lectorescritorfloppy[i+13])
							{coincidencias++;}
							if(coincidencias==3)
							{
							wlm.WriteStartElement("Detail");
							wlm.WriteElementString("Stm18_Item1","1");
							wlm.WriteElementString("Stm18_TypeOfProperty",lectorescritorfloppy[i+1]);
							epochaDate="";
							epochaDate=lectorescritorfloppy[i+3];
							// The acquisition date at i+3 is converted with Anoa passed as the
							// year argument, and whatever the converter returns is written as is.
							epochaDate=fc.fConviertedd_mm_YYaCCYY_MM_DDE(epochaDate,Anoa);
							wlm.WriteElementString("Stm18_DateAcquired", epochaDate);
							// Cost, prior depreciation, useful life and current depreciation are
							// taken from offsets i+4, i+6, i+7 and i+8, each passed through
							// c.Formatint.
							wlm.WriteElementString("Stm18_OriginalCost", c.Formatint(lectorescritorfloppy[i+4]));
							wlm.WriteElementString("Stm18_DepreciationClaimedPrevious", c.Formatint(lectorescritorfloppy[i+6]));
							wlm.WriteElementString("Stm18_EstimatedUsefulLife",c.Formatint(lectorescritorfloppy[i+7]));
							wlm.WriteElementString("Stm18_DepreciationClaimedCurrent",c.Formatint(lectorescritorfloppy[i+8]));
							// Only current depreciation is summed; two matching records with
							// "1200" and "800" leave addm[1] at 2000, which is later written as
							// Stm18_Total1.
							addm[1]=addm[1]+c.tranformacadealong(lectorescritorfloppy[i+8]);
							wlm.WriteEndElement();
						}
					}
				}

				}
				// Same scan and match as set 1, but Item1 is "2" and the sum goes to slot 2.
				if( lectorescritorfloppye!=null)
				{
					for (int i=0;i<lectorescritorfloppye.Length;i++)
					{
						if (lectorescritorfloppye[i]==DSP)
						{
							int coincidencias=0;
							if(contribullente==lectorescritorfloppye[i+12])
							{coincidencias++;}
							if(numeroderecord==lectorescritorfloppye[i+11])
							{coincidencias++;}
							if(anejoqueletoca==lectorescritorfloppye[i+13])
							{coincidencias++;}
							if(coincidencias==3)
							{
							wlm.WriteStartElement("Detail");
							wlm.WriteElementString("Stm18_Item1","2");
							wlm.WriteElementString("Stm18_TypeOfProperty", lectorescritorfloppye[i+1]);
							epochaDate="";
							epochaDate=lectorescritorfloppye[i+3];
							epochaDate=fc.fConviertedd_mm_YYaCCYY_MM_DDE(epochaDate,Anoa);
							wlm.WriteElementString("Stm18_DateAcquired",  epochaDate);
							wlm.WriteElementString("Stm18_OriginalCost",c.Formatint(lectorescritorfloppye[i+4]));
							wlm.WriteElementString("Stm18_DepreciationClaimedPrevious", c.Formatint(lectorescritorfloppye[i+6]));
							wlm.WriteElementString("Stm18_EstimatedUsefulLife",c.Formatint(lectorescritorfloppye[i+7]));
							wlm.WriteElementString("Stm18_DepreciationClaimedCurrent",c.Formatint(lectorescritorfloppye[i+8]));
							addm[2]=addm[2]+c.tranformacadealong(lectorescritorfloppye[i+8]);
							wlm.WriteEndElement();
						}
					}
				}

				}
				// Same scan and match again for the third set, with Item1 "3" and slot 3.
				if( lectorescritorfloppya!=null)
				{
					for (int i=0;i<lectorescritorfloppya.Length;i++)
					{
						if (lectorescritorfloppya[i]==DSP)

						{
							int coincidencias=0;
							if(contribullente==lectorescritorfloppya[i+12])
							{coincidencias++;}
							if(numeroderecord==lectorescritorfloppya[i+11])
							{coincidencias++;}
							if(anejoqueletoca==lectorescritorfloppya[i+13])
							{coincidencias++;}
							if(coincidencias==3)
							{
							wlm.WriteStartElement("Detail");
							wlm.WriteElementString("Stm18_Item1","3");
							wlm.WriteElementString("Stm18_TypeOfProperty",  lectorescritorfloppya[i+1]);
							epochaDate="";
							epochaDate=lectorescritorfloppya[i+3];
							epochaDate=fc.fConviertedd_mm_YYaCCYY_MM_DDE(epochaDate,Anoa);
							wlm.WriteElementString("Stm18_DateAcquired", epochaDate);
							wlm.WriteElementString("Stm18_OriginalCost",c.Formatint(lectorescritorfloppya[i+4]));
							wlm.WriteElementString("Stm18_DepreciationClaimedPrevious", c.Formatint(lectorescritorfloppya[i+6]));
							wlm.WriteElementString("Stm18_EstimatedUsefulLife",c.Formatint(lectorescritorfloppya[i+7]));
							wlm.WriteElementString("Stm18_DepreciationClaimedCurrent",c.Formatint(lectorescritorfloppya[i+8]));
							addm[3]=addm[3]+c.tranformacadealong(lectorescritorfloppya[i+8]);
							wlm.WriteEndElement();
						}
					}
				}
				}
				// The totals are written in the fixed order 1, 2, 3, each as a long turned to text
				// and then formatted.
				wlm.WriteStartElement("Totals");
				wlm.WriteElementString("Stm18_Total1",c.Formatint(addm[1].ToString()));
				wlm.WriteElementString("Stm18_Total2",c.Formatint(addm[2].ToString()));
				wlm.WriteElementString("Stm18_Total3",c.Formatint(addm[3].ToString()));
				wlm.WriteEndElement();
				// Closes Statement18, which was opened at the start of the method.
				wlm.WriteEndElement();

			}catch (System.Exception ex) { c.trampa(1, ex.Message); throw; }
		}
		// staement 25
		protected internal void statement25(XmlWriter wlm,string clien,string Servidor,string anejoquellama,string numeroderecord,string aquienletoca,string codigonaics,string singlepercent)
		{
			// Writes Statement25 with a single Detail holding the NAICS code and income percent,
			// but only when a detail record matches or a code is given.
			try
			{
				ArrayList newArray=new ArrayList();

				// The letters j to n become the digits 4 to 8; any other value is kept unchanged
				// as the second part of the key.
				if (anejoquellama=="j"){anejoquellama="4";}
				if (anejoquellama=="k"){anejoquellama="5";}
				if (anejoquellama=="l"){anejoquellama="6";}
				if (anejoquellama=="m"){anejoquellama="7";}
				if (anejoquellama=="n"){anejoquellama="8";}
				// The key joins the two parts; for example, aquienletoca "2" with anejoquellama
				// "k" gives "25", which must equal field i+3 of a record.
				string singleextradta=aquienletoca+anejoquellama;
				string[] allthelinesonthedoc;
				allthelinesonthedoc=c.BinRecordLectorI(clien+AnejDETA25,Servidor);
				// Stays false when the read returns null or no record matches, and then, unless
				// codigonaics is set, nothing is written.
				bool haydatos=false;
				if( allthelinesonthedoc!=null)
				{
					for (int i=0;i<allthelinesonthedoc.Length;i++)
					{
						if (allthelinesonthedoc[i]==DSP)
						{
							if(allthelinesonthedoc.Length>=i+3)
							{

								// A record matches only when both its key at i+3 and its record
								// number at i+4 agree.
								if(singleextradta==allthelinesonthedoc[i+3]  && (numeroderecord==allthelinesonthedoc[i+4]))
								{
									newArray.Add(DSP);
									newArray.Add(allthelinesonthedoc[i+1]);
									newArray.Add(allthelinesonthedoc[i+2]);
									newArray.Add(allthelinesonthedoc[i+3]);
									newArray.Add(allthelinesonthedoc[i+4]);
									haydatos=true;
								}
							}

						}
					}
				}
				// A non-empty NAICS code is enough to write the section, even with no matching
				// record.
				if(codigonaics!="")
				{
					haydatos=true;
				}
				if(haydatos==true)
				{
					// One Detail is written whatever number of records matched, built only from
					// codigonaics and singlepercent.
					wlm.WriteStartElement("Statement25");
					wlm.WriteStartElement("Detail");
					wlm.WriteElementString("Stm25_NAICS",codigonaics );
					wlm.WriteElementString("Stm25_PctIncome", c.FormatDeci2(singlepercent) );
					wlm.WriteEndElement();
					wlm.WriteEndElement();
				}
			}catch (System.Exception ex) { c.trampa(1, ex.Message); throw; }
		}
		// staement 26
		protected internal void statement26(XmlWriter wlm,string clien,string Servidor,string anejoquellama,string numeroderecord,string aquienletoca)
		{
			// Writes Statement26 from the letter-selected record set with the digit "1": one
			// Detail per record whose number matches, then the Regular and ABT totals.
			try
			{
				ArrayList newArray=new ArrayList();

				// Slot 1 sums the Regular column and slot 2 sums the ABT column.
				long[] adds=new long[4];

				// If anejoquellama is none of j to n, this ten-slot array of nulls is what the
				// loop below scans.
				string[] allthelinesonthedoc=new string[10];
				// The letter chooses which AnejoJ to AnejoN suffix is read; statement27 builds the
				// same keys with the digit "2".
				if(anejoquellama=="j")
				{allthelinesonthedoc=c.BinRecordLectorI(clien+"1"+AnejoJ,Servidor);}
				if(anejoquellama=="k")
				{allthelinesonthedoc=c.BinRecordLectorI(clien+"1"+AnejoK,Servidor);}
				if(anejoquellama=="l")
				{allthelinesonthedoc=c.BinRecordLectorI(clien+"1"+AnejoL,Servidor);}
				if(anejoquellama=="m")
				{allthelinesonthedoc=c.BinRecordLectorI(clien+"1"+AnejoM,Servidor);}
				if(anejoquellama=="n")
				{allthelinesonthedoc=c.BinRecordLectorI(clien+"1"+AnejoN,Servidor);}

				// Set only by a match, and the Statement26 element is written only when it is
				// true.
				bool haydatos=false;
				for(int i=0;i<allthelinesonthedoc.Length;i++)
				{
					if(allthelinesonthedoc[i]==DSP)
					{
						if (allthelinesonthedoc.Length>=i+3)
						{
							// Only the record number at i+4 is compared; no other key filters
							// these records.
							if(numeroderecord==allthelinesonthedoc[i+4]			)
							{
								// Each kept record adds six entries, DSP followed by fields i+1 to
								// i+5, and the write loop reads them back at those same relative
								// offsets.
								newArray.Add(DSP);
								newArray.Add(allthelinesonthedoc[i+1]);
								newArray.Add(allthelinesonthedoc[i+2]);
								newArray.Add(allthelinesonthedoc[i+3]);
								newArray.Add(allthelinesonthedoc[i+4]);
								newArray.Add(allthelinesonthedoc[i+5]);
								haydatos=true;
							}
						}
					}

				}// Ach forloop

				if (haydatos==true ) {
					wlm.WriteStartElement("Statement26");
					// Scans the copied list the same way as the raw array, starting a Detail at
					// each DSP entry.
					for (int i=0;i<newArray.Count;i++)
					{
						if(newArray[i].ToString()==DSP)
						{
							wlm.WriteStartElement("Detail");
							wlm.WriteElementString("Stm26_Description",newArray[i+1].ToString());
							wlm.WriteElementString("Stm26_Regular", c.Formatint(newArray[i+2].ToString()));
							// For two records with Regular "100" and "200" and ABT "10" and "0",
							// the totals end at 300 and 10.
							adds[1]=adds[1]+c.tranformacadealong(newArray[i+2].ToString());
							wlm.WriteElementString("Stm26_ABT", c.Formatint(newArray[i+3].ToString()));
							adds[2]=adds[2]+c.tranformacadealong(newArray[i+3].ToString());
							wlm.WriteEndElement();
						}

					}
					// The totals are written directly inside Statement26 after the last Detail,
					// without a wrapping Totals element.
					wlm.WriteElementString("Stm26_Reg_Total",c.Formatint(adds[1].ToString()));
					wlm.WriteElementString("Stm26_ABT_Total",c.Formatint(adds[2].ToString()));
					wlm.WriteEndElement();

				}

			}catch (System.Exception ex) { c.trampa(1, ex.Message); throw; }
		}
		// staement 27
		protected internal void statement27(XmlWriter wlm,string clien,string Servidor,string anejoquellama,string numeroderecord,string aquienletoca)
		{
			// Writes Statement27 from the letter-selected record set with the digit "2", with
			// dates converted, four amount columns, and a total of column D only.
			try
			{
				ArrayList newArray=new ArrayList();

				long[] adds=new long[4];

				// If the letter is none of j to n, this ten-slot array of nulls is scanned.
				string[] allthelinesonthedoc=new string[10];
				if(anejoquellama=="j")
				{allthelinesonthedoc=c.BinRecordLectorI(clien+"2"+AnejoJ,Servidor);}
				if(anejoquellama=="k")
				{allthelinesonthedoc=c.BinRecordLectorI(clien+"2"+AnejoK,Servidor);}
				if(anejoquellama=="l")
				{allthelinesonthedoc=c.BinRecordLectorI(clien+"2"+AnejoL,Servidor);}
				if(anejoquellama=="m")
				{allthelinesonthedoc=c.BinRecordLectorI(clien+"2"+AnejoM,Servidor);}
				if(anejoquellama=="n")
				{allthelinesonthedoc=c.BinRecordLectorI(clien+"2"+AnejoN,Servidor);}

				// The Statement27 element appears only when at least one record number matched.
				bool haydatos=false;
				for(int i=0;i<allthelinesonthedoc.Length;i++)
				{
					if(allthelinesonthedoc[i]==DSP)
					{
						if (allthelinesonthedoc.Length>=i+8)
						{
							// Here the record number is taken from offset i+8, not i+4 as in
							// statement26.
							if(numeroderecord==allthelinesonthedoc[i+8]			)
							{
								// Each kept record adds ten entries, DSP followed by fields i+1 to
								// i+9, in their original order.
								newArray.Add(DSP);
								newArray.Add(allthelinesonthedoc[i+1]);
								newArray.Add(allthelinesonthedoc[i+2]);
								newArray.Add(allthelinesonthedoc[i+3]);
								newArray.Add(allthelinesonthedoc[i+4]);
								newArray.Add(allthelinesonthedoc[i+5]);
								newArray.Add(allthelinesonthedoc[i+6]);
								newArray.Add(allthelinesonthedoc[i+7]);
								newArray.Add(allthelinesonthedoc[i+8]);
								newArray.Add(allthelinesonthedoc[i+9]);
								haydatos=true;
							}
						}
					}

				}// Ach forloop

				if (haydatos==true ) {
					wlm.WriteStartElement("Statement27");
					for (int i=0;i<newArray.Count;i++)
					{
						if(newArray[i].ToString()==DSP)
						{
							wlm.WriteStartElement("Detail");
							string fecha="";
							fecha=newArray[i+1].ToString();
							// Both dates in this statement are converted with the literal "2040"
							// as the year argument, not a year taken from the caller.
							fecha=fc.fConviertedd_mm_YYaCCYY_MM_DDE(fecha,"2040");
							wlm.WriteElementString("Stm27_Year",fecha);
							// Columns A to D come from copied entries i+2 to i+5.
							wlm.WriteElementString("Stm27_ColumnA", c.Formatint(newArray[i+2].ToString()));
							wlm.WriteElementString("Stm27_ColumnB", c.Formatint(newArray[i+3].ToString()));
							wlm.WriteElementString("Stm27_ColumnC", c.Formatint(newArray[i+4].ToString()));
							wlm.WriteElementString("Stm27_ColumnD", c.Formatint(newArray[i+5].ToString()));
							// The expiration date comes from copied entry i+6 and is converted the
							// same way as the year.
							fecha=newArray[i+6].ToString();
							fecha=fc.fConviertedd_mm_YYaCCYY_MM_DDE(fecha,"2040");
							wlm.WriteElementString("Stm27_Expiration",fecha);
							// Only column D is summed, so its total is the one value written after
							// the Details.
							adds[1]=adds[1]+c.tranformacadealong(newArray[i+5].ToString());
							wlm.WriteEndElement();
						}

					}
					wlm.WriteElementString("Stm27_ColD_Total",c.Formatint(adds[1].ToString()));
					wlm.WriteEndElement();

				}

			}catch (System.Exception ex) { c.trampa(1, ex.Message); throw; }
		}

		// staement 29
		protected internal void statement29(XmlWriter wlm,string clien,string Servidor,string anejoquellama,string numeroderecord,string aquienletoca)
		{
            //clien id, servidor,anejo.etc...
			try
			{
                //----Declarar variables 
				ArrayList newArray=new ArrayList();

				// Writes Statement29: for each record whose type key and number match, every
				// filled group of four amounts becomes a Detail labelled with a tax type and a
				// deduction kind, and the totals are split by tax type.
				string singleclave="";
				string singleclave2="";
				string singlealphaclave="";
				string clavecontribuyente="";
                // Only slots 1 to 4 are filled, one for each of columns A to D.
                long[] addonalpha = new long[14];
                long[] addoregular = new long[14];
                string []allthelinesonthedoc=new string[10];
                bool haydatos=false;

                // ------ CHEKAR EL ANEJO.
				if (aquienletoca=="1"){singleclave="1";}
				// With an aquienletoca other than "1", "2" or "3", this first key part stays
				// empty.
				if (aquienletoca=="2"){singleclave="2";}
				if (aquienletoca=="3"){singleclave="3";}

				// Each letter from j to n sets a pair of codes (4/5, 6/7, 8/9, 10/11, 12/13), and
				// a record may carry either code of the pair.
				if (anejoquellama=="j"){singleclave2="4";}

				if (anejoquellama=="j"){singlealphaclave="5";}

				if (anejoquellama=="k"){singleclave2="6";}

				if (anejoquellama=="k"){singlealphaclave="7";}

				if (anejoquellama=="l"){singleclave2="8";}

				if (anejoquellama=="l"){singlealphaclave="9";}
				if (anejoquellama=="m"){singleclave2="10";}

				if (anejoquellama=="m"){singlealphaclave="11";}
				if (anejoquellama=="n"){singleclave2="12";}

				if (anejoquellama=="n"){singlealphaclave="13";}
                //---- PEGO EL ANEJO Y SE HACE COMPLETO.

				clavecontribuyente=singleclave;
				// For example, aquienletoca "2" with anejoquellama "l" gives singleclave "28" and
				// singlealphaclave "29", and field i+94 must equal one of them.
				singleclave=singleclave+singleclave2;
				singlealphaclave=clavecontribuyente+singlealphaclave;


                //----- LEE EL ANEJO QUE LE DIGO.
				allthelinesonthedoc=c.BinRecordLectorI(clien+AnejDETA29,Servidor);



				// The type key at i+94 is tested first, then the record number at i+91.
				for(int i=0;i<allthelinesonthedoc.Length;i++)
				{
					if(allthelinesonthedoc[i]==DSP)
					{
						if (allthelinesonthedoc[i+94]==singleclave || allthelinesonthedoc[i+94]== singlealphaclave)
						{
							if (allthelinesonthedoc.Length>=i+91)
							{
								if(numeroderecord==allthelinesonthedoc[i+91])
								{
									// Fields i+1 to i+64 form sixteen groups of four, and a group
									// is copied only when its first field is not empty, even if
									// its other three fields hold amounts.
									if(allthelinesonthedoc[i+1]!="")
									{
										newArray.Add(DSP);
										// Every copied group carries field i+92 of its record,
										// which the write loop treats as Regular when it is "1"
										// and as ABT otherwise.
										newArray.Add(allthelinesonthedoc[i+92]);
										// The group number from "1" to "16" is stored in place of
										// an offset, and the write loop maps it to the deduction
										// label.
										newArray.Add("1");
										newArray.Add(allthelinesonthedoc[i+1]);
										newArray.Add(allthelinesonthedoc[i+2]);
										newArray.Add(allthelinesonthedoc[i+3]);
										newArray.Add(allthelinesonthedoc[i+4]);
										haydatos=true;
									}
									if(allthelinesonthedoc[i+5]!="")
									{
										newArray.Add(DSP);
										newArray.Add(allthelinesonthedoc[i+92]);
										newArray.Add("2");
										newArray.Add(allthelinesonthedoc[i+5]);
										newArray.Add(allthelinesonthedoc[i+6]);
										newArray.Add(allthelinesonthedoc[i+7]);
										newArray.Add(allthelinesonthedoc[i+8]);
										haydatos=true;
									}
									//aqui va 3
									if(allthelinesonthedoc[i+9]!="")
									{
										newArray.Add(DSP);
										newArray.Add(allthelinesonthedoc[i+92]);
										newArray.Add("3");
										newArray.Add(allthelinesonthedoc[i+9]);
										newArray.Add(allthelinesonthedoc[i+10]);
										newArray.Add(allthelinesonthedoc[i+11]);
										newArray.Add(allthelinesonthedoc[i+12]);
										haydatos=true;
									}
									if(allthelinesonthedoc[i+13]!="")
									{
										newArray.Add(DSP);
										newArray.Add(allthelinesonthedoc[i+92]);
										newArray.Add("4");
										newArray.Add(allthelinesonthedoc[i+13]);
										newArray.Add(allthelinesonthedoc[i+14]);
										newArray.Add(allthelinesonthedoc[i+15]);
										newArray.Add(allthelinesonthedoc[i+16]);
										haydatos=true;
									}
									if(allthelinesonthedoc[i+17]!="")
									{
										newArray.Add(DSP);
										newArray.Add(allthelinesonthedoc[i+92]);
										newArray.Add("5");
										newArray.Add(allthelinesonthedoc[i+17]);
										newArray.Add(allthelinesonthedoc[i+18]);
										newArray.Add(allthelinesonthedoc[i+19]);
										newArray.Add(allthelinesonthedoc[i+20]);
										haydatos=true;
									}
									if(allthelinesonthedoc[i+21]!="")
									{
										newArray.Add(DSP);
										newArray.Add(allthelinesonthedoc[i+92]);
										newArray.Add("6");
										newArray.Add(allthelinesonthedoc[i+21]);
										newArray.Add(allthelinesonthedoc[i+22]);
										newArray.Add(allthelinesonthedoc[i+23]);
										newArray.Add(allthelinesonthedoc[i+24]);
										haydatos=true;
									}
									if(allthelinesonthedoc[i+25]!="")
									{
										newArray.Add(DSP);
										newArray.Add(allthelinesonthedoc[i+92]);
										newArray.Add("7");
										newArray.Add(allthelinesonthedoc[i+25]);
										newArray.Add(allthelinesonthedoc[i+26]);
										newArray.Add(allthelinesonthedoc[i+27]);
										newArray.Add(allthelinesonthedoc[i+28]);
										haydatos=true;
									}
									if(allthelinesonthedoc[i+29]!="")
									{
										newArray.Add(DSP);
										newArray.Add(allthelinesonthedoc[i+92]);
										newArray.Add("8");
										newArray.Add(allthelinesonthedoc[i+29]);
										newArray.Add(allthelinesonthedoc[i+30]);
										newArray.Add(allthelinesonthedoc[i+31]);
										newArray.Add(allthelinesonthedoc[i+32]);
										haydatos=true;
									}
									if(allthelinesonthedoc[i+33]!="")
									{
										newArray.Add(DSP);
										newArray.Add(allthelinesonthedoc[i+92]);
										newArray.Add("9");
										newArray.Add(allthelinesonthedoc[i+33]);
										newArray.Add(allthelinesonthedoc[i+34]);
										newArray.Add(allthelinesonthedoc[i+35]);
										newArray.Add(allthelinesonthedoc[i+36]);
										haydatos=true;
									}
									if(allthelinesonthedoc[i+37]!="")
									{
										newArray.Add(DSP);
										newArray.Add(allthelinesonthedoc[i+92]);
										newArray.Add("10");
										newArray.Add(allthelinesonthedoc[i+37]);
										newArray.Add(allthelinesonthedoc[i+38]);
										newArray.Add(allthelinesonthedoc[i+39]);
										newArray.Add(allthelinesonthedoc[i+40]);
										haydatos=true;
									}
									if(allthelinesonthedoc[i+41]!="")
									{
										newArray.Add(DSP);
										newArray.Add(allthelinesonthedoc[i+92]);
										newArray.Add("11");
										newArray.Add(allthelinesonthedoc[i+41]);
										newArray.Add(allthelinesonthedoc[i+42]);
										newArray.Add(allthelinesonthedoc[i+43]);
										newArray.Add(allthelinesonthedoc[i+44]);
										haydatos=true;
									}
									if(allthelinesonthedoc[i+45]!="")
									{
										newArray.Add(DSP);
										newArray.Add(allthelinesonthedoc[i+92]);
										newArray.Add("12");
										newArray.Add(allthelinesonthedoc[i+45]);
										newArray.Add(allthelinesonthedoc[i+46]);
										newArray.Add(allthelinesonthedoc[i+47]);
										newArray.Add(allthelinesonthedoc[i+48]);
										haydatos=true;
									}
									if(allthelinesonthedoc[i+49]!="")
									{
										newArray.Add(DSP);
										newArray.Add(allthelinesonthedoc[i+92]);
										newArray.Add("13");
										newArray.Add(allthelinesonthedoc[i+49]);
										newArray.Add(allthelinesonthedoc[i+50]);
										newArray.Add(allthelinesonthedoc[i+51]);
										newArray.Add(allthelinesonthedoc[i+52]);
										haydatos=true;
									}
									if(allthelinesonthedoc[i+53]!="")
									{
										newArray.Add(DSP);
										newArray.Add(allthelinesonthedoc[i+92]);
										newArray.Add("14");
										newArray.Add(allthelinesonthedoc[i+53]);
										newArray.Add(allthelinesonthedoc[i+54]);
										newArray.Add(allthelinesonthedoc[i+55]);
										newArray.Add(allthelinesonthedoc[i+56]);
										haydatos=true;
									}
									if(allthelinesonthedoc[i+57]!="")
									{
										newArray.Add(DSP);
										newArray.Add(allthelinesonthedoc[i+92]);
										newArray.Add("15");
										newArray.Add(allthelinesonthedoc[i+57]);
										newArray.Add(allthelinesonthedoc[i+58]);
										newArray.Add(allthelinesonthedoc[i+59]);
										newArray.Add(allthelinesonthedoc[i+60]);
										haydatos=true;
									}
									if(allthelinesonthedoc[i+61]!="")
									{
										newArray.Add(DSP);
										newArray.Add(allthelinesonthedoc[i+92]);
										newArray.Add("16");
										newArray.Add(allthelinesonthedoc[i+61]);
										newArray.Add(allthelinesonthedoc[i+62]);
										newArray.Add(allthelinesonthedoc[i+63]);
										newArray.Add(allthelinesonthedoc[i+64]);
										haydatos=true;
									}
								}

							}
						}


					}

				}

				// The Statement29 element is written only when at least one group was copied.
				if (haydatos==true ) {
					wlm.WriteStartElement("Statement29");
					for (int i=0;i<newArray.Count;i++)
					{
						// Each copied group is seven entries: DSP, tax flag, group number, then
						// columns A to D.
						if(newArray[i].ToString()==DSP)
						{
							wlm.WriteStartElement("Detail");
							string etiqueta="";
							// Any tax flag other than "1" is labelled ABT.
							etiqueta="ABT";
							if (newArray[i+1].ToString()=="1") {etiqueta="Regular";}
							wlm.WriteElementString("Stm29_Tax", etiqueta );
							// The group numbers come only from "1" to "16" as set above, so one of
							// these lines always replaces the Tax label before it is reused.
							if (newArray[i+2].ToString()=="1") {etiqueta="SalEmp";}
							if (newArray[i+2].ToString()=="2") {etiqueta="SalUni";}
							if (newArray[i+2].ToString()=="3") {etiqueta="ServicesPR";}
							if (newArray[i+2].ToString()=="4") {etiqueta="ServicesOth";}
							if (newArray[i+2].ToString()=="5") {etiqueta="Rent";}
							if (newArray[i+2].ToString()=="6") {etiqueta="Insurance";}
							if (newArray[i+2].ToString()=="7") {etiqueta="Telecom";}
							if (newArray[i+2].ToString()=="8") {etiqueta="Internet";}
							if (newArray[i+2].ToString()=="9") {etiqueta="Bundle";}
							if (newArray[i+2].ToString()=="10") {etiqueta="Ads";}
							if (newArray[i+2].ToString()=="11") {etiqueta="Royalties";}
							if (newArray[i+2].ToString()=="12") {etiqueta="Virtual";}
							if (newArray[i+2].ToString()=="13") {etiqueta="Prof";}// professional fee
							if (newArray[i+2].ToString()=="14") {etiqueta="Homeown";}// homeowers
							if (newArray[i+2].ToString()=="15") {etiqueta="CompPayment";}// computer payroll
							if (newArray[i+2].ToString()=="16") {etiqueta="Other";}// other

							wlm.WriteElementString("Stm29_Deduction",  etiqueta);

							etiqueta="";
							wlm.WriteElementString("Stm29_ColumnA",c.Formatint(newArray[i+3].ToString()));
							wlm.WriteElementString("Stm29_ColumnB",c.Formatint(newArray[i+4].ToString()));
							wlm.WriteElementString("Stm29_ColumnC",c.Formatint(newArray[i+5].ToString()));
							wlm.WriteElementString("Stm29_ColumnD",c.Formatint(newArray[i+6].ToString()));

							// Each column goes to the Regular sums when the flag is "1" and to the
							// ABT sums otherwise; for example, Regular groups with column A "500"
							// and "300" plus an ABT group with "200" give totals of 800 and 200.
							if (newArray[i+1].ToString()=="1") {addoregular[1]=addoregular[1]+c.tranformacadealong(newArray[i+3].ToString());}else {
								addonalpha[1]=addonalpha[1]+c.tranformacadealong(newArray[i+3].ToString());
							}
							if (newArray[i+1].ToString()=="1") {addoregular[2]=addoregular[2]+c.tranformacadealong(newArray[i+4].ToString());}else {
								addonalpha[2]=addonalpha[2]+c.tranformacadealong(newArray[i+4].ToString());
							}
							if (newArray[i+1].ToString()=="1") {addoregular[3]=addoregular[3]+c.tranformacadealong(newArray[i+5].ToString());}else {
								addonalpha[3]=addonalpha[3]+c.tranformacadealong(newArray[i+5].ToString());
							}
							if (newArray[i+1].ToString()=="1") {addoregular[4]=addoregular[4]+c.tranformacadealong(newArray[i+6].ToString());}else {
								addonalpha[4]=addonalpha[4]+c.tranformacadealong(newArray[i+6].ToString());
							}
							wlm.WriteEndElement();

						}

					}
					// Totals holds one element per column, each with its Regular and ABT sums, and
					// the last WriteEndElement closes Statement29 itself.
					wlm.WriteStartElement("Totals");
					wlm.WriteStartElement("ColumnA");
					wlm.WriteElementString("Stm29_ColA_Regular", c.Formatint(addoregular[1].ToString()));
					wlm.WriteElementString("Stm29_ColA_ABT", c.Formatint(addonalpha[1].ToString()));
					wlm.WriteEndElement();
					wlm.WriteStartElement("ColumnB");
					wlm.WriteElementString("Stm29_ColB_Regular", c.Formatint(addoregular[2].ToString()));
					wlm.WriteElementString("Stm29_ColB_ABT", c.Formatint(addonalpha[2].ToString()));
					wlm.WriteEndElement();
					wlm.WriteStartElement("ColumnC");
					wlm.WriteElementString("Stm29_ColC_Regular", c.Formatint(addoregular[3].ToString()));
					wlm.WriteElementString("Stm29_ColC_ABT", c.Formatint(addonalpha[3].ToString()));
					wlm.WriteEndElement();
					wlm.WriteStartElement("ColumnD");
					wlm.WriteElementString("Stm29_ColD_Regular", c.Formatint(addoregular[4].ToString()));
					wlm.WriteElementString("Stm29_ColD_ABT", c.Formatint(addonalpha[4].ToString()));
					wlm.WriteEndElement();
					wlm.WriteEndElement();
					wlm.WriteEndElement();

				}

			}catch (System.Exception ex) { c.trampa(1, ex.Message); throw; }
		}
		/// <summary>
		/// Validates the XML file at the given path, returns the validator's verdict and leaves its
		/// message text in listaqerrores for the caller.
		/// </summary>
		public bool Valida_FormaLargaxlm(string achivoaguardar)
		{
			// VALIDA FORMA LARGA.
			Classxlvalidator vaxl=new Classxlvalidator();
			bool valido=vaxl.validarXlm(achivoaguardar);
			// The previous message is replaced on every call, including by an empty value when the
			// file is valid.
			listaqerrores=vaxl.ErrorMessage;
            // A check that could not run (no schema, unreadable file) leaves no message, so one is
            // given here: listaqerrores is empty only when the file passed.
            if (!valido && listaqerrores == "") { listaqerrores = "NO SE PUDO VALIDAR " + achivoaguardar + " CON RTN.IITPRM.xsd"; }
            return valido;
		} }
}
