/*
 * Builds the Statement4, ScheduleE1, ScheduleE and Statement17 elements on the caller's XmlWriter
 * from string arrays that c.BinRecordLectorI returns for keys made of clienteid plus a suffix.
 * Each method scans its arrays for the DSP marker, reads the fields after it at fixed offsets,
 * keeps the records whose key fields equal its arguments, and sums their amounts into long arrays
 * used from index 1. An element is opened only when a sum is positive, and on the normal path
 * every start is closed before the method returns, so the writer ends at the depth it had on
 * entry. anejoE1 and anejoE tell the caller through their bool result whether they wrote anything,
 * while the two statement methods return nothing. statement4 is the only method that sets
 * c.encripta before reading, and every method passes a caught exception's message to c.trampa and
 * then throws it again.
 */
using System;











using automlib;

using System.Xml;












namespace Garmebex
{
    public partial class ClassXLMLARGA : Clasedata
    {




        /// <summary>
        /// Writes Statement4 from the record set clienteid + AnejDETA4 for contributor code
        /// contrybuyocony and anejo 1 or 3. Nothing is written when the read returns null or when
        /// the first pass sums to zero or less. Any exception is logged and thrown on to the
        /// caller.
        /// </summary>
        protected internal void statement4(XmlWriter wlm, string numrecord, string clienteid, int anejo, string Anoa, string contrybuyocony)
        {

            // Everything below sits in one try, so an index past the end of a record array, or any
            // writer error, goes to the catch rather than ending quietly.
            try
            {
                // CP becomes the key that field 3 of a record must equal. It starts as the
                // contributor code when that code is "1", "2" or "3", and stays empty for any
                // other value.
                string CP = "";
                if (contrybuyocony == "1")
                {
                    CP = "1";
                }
                if (contrybuyocony == "2")
                {
                    CP = "2";
                }
                if (contrybuyocony == "3")
                {
                    CP = "3";
                }

                // vConTotal is the net sum of matching amounts, and it gates the whole element.
                // Matching records whose amounts net to zero or less produce no Statement4 at all.
                long vConTotal = 0;
               

                // vItem2 does two jobs in each Detail. It first holds the Stm4_Item1 text, and
                // then the slot number taken from item1.
                string vItem2 = "";






                // Only this method sets c.encripta, and it does so before its read. anejoE1,
                // anejoE and statement17 read without setting it.
                c.encripta = false;
                // The key is clienteid followed by AnejDETA4. A null result skips the rest, and
                // the method returns having written nothing.
                string[] vFormula = c.BinRecordLectorI(clienteid+AnejDETA4,Servidor);
                if(vFormula != null)
                {

                    // item1 is the slot number written as Stm4_Item2 and used to pick the total
                    // slot. It stays empty unless anejo is 1 or 3.
                    string item1 = "";

                    // Example: contrybuyocony "2", anejo 1 and numrecord "5" give CP "2" + "13" +
                    // "x5" = "213x5" and item1 "9". For any anejo other than 1 or 3, CP keeps only
                    // the contributor code.
                    if (anejo == 1)
                    {
                        string numrecord1 = "x" + numrecord;
                        CP = CP + "13"  + numrecord1;
                        item1 = "9";

            
                    }
                    // Example: contrybuyocony "1", anejo 3 and numrecord "7" give CP "1" + "14" +
                    // "x7" = "114x7" and item1 "10". Only one of the two anejo branches can apply
                    // to a call.
                    if (anejo == 3)
                    {
                        string numrecord1 = "x" + numrecord;
                        CP = CP + "14" + numrecord1;
                        item1 = "10";
                    }
                    vConTotal = 0;
                    for (int i = 0; i < vFormula.Length; i++)
                    {

                        // DSP marks the first entry of each record, and the fields follow at fixed
                        // offsets: 1 is the description, 2 the amount and 3 the key. Each DSP
                        // needs at least three entries after it, or the index throws and the catch
                        // passes the error on.
                        if (DSP == vFormula[i])
                        {
                            if (CP == vFormula[i + 3])
                            {
                                // Example: two matching records with amounts 300 and -100 give
                                // vConTotal 200, so Statement4 is written. Amounts 100 and -150
                                // give -50, and nothing is written.
                                vConTotal = vConTotal + c.tranformacadealong(vFormula[i + 2]);
                            }
                        }

                    }

                    // TA1 collects taxpayer sums for codes "1" and "3", and TA2 collects spouse
                    // sums for code "2". Both hold 16 slots and index 0 is never used. Only the
                    // slot named by item1 is ever added to.
                    long[] TA1 = new long[15 + 1];
                    long[] TA2 = new long[15 + 1];

                    // The second pass below runs only after this gate, so the writer is never left
                    // holding an empty Statement4.
                    if (vConTotal > 0)
                    {

                        // Item on Form
                        wlm.WriteStartElement("Statement4");

                        // This pass writes a Detail for every DSP record with the same CP key the
                        // gate used.
                        for (int i = 0; i < vFormula.Length; i++)
                        {

                            // The && stops before index i + 3 is read whenever the entry is not
                            // DSP. Only DSP entries therefore need three entries after them.
                            if (DSP == vFormula[i] && CP == vFormula[i + 3])
                            {


                                // Each matching record gets its own Detail, in the order the
                                // records appear in vFormula.
                                wlm.WriteStartElement("Detail");

                                

                                // Codes "1" and "3" both write TxpBoth, and code "2" writes
                                // Spouse. The three ifs test the same value, so at most one of
                                // them changes vItem2.
                                if (contrybuyocony == "1")
                                {
                                    vItem2 = "TxpBoth";
                                }
                                
                                if (contrybuyocony == "2")
                                {
                                    vItem2 = "Spouse";
                                }
                                if (contrybuyocony == "3")
                                {
                                    vItem2 = "TxpBoth";
                                }



                                wlm.WriteElementString("Stm4_Item1", vItem2);
                                // vItem2 is overwritten here, so Stm4_Item1 has to be written
                                // before this line. From here on, Stm4_Item2 and the slot choice
                                // below both use item1.
                                vItem2 = item1;
                                wlm.WriteElementString("Stm4_Item2", vItem2);

                                // The description is written exactly as stored at offset 1. The
                                // amount at offset 2 goes out as the string c.Formatint returns
                                // for it.
                                wlm.WriteElementString("Stm4_Description", vFormula[i + 1]);
                                wlm.WriteElementString("Stm4_Amount", c.Formatint(vFormula[i + 2]));

                                // Spouse records (code "2") add into TA2, and all other codes add
                                // into TA1. The amount goes to the slot whose number equals
                                // vItem2, so a vItem2 outside "1" to "11" adds nothing.
                                if (contrybuyocony == "2")
                                {
                                    if (vItem2 == "1") {TA2[1] = TA2[1] + c.tranformacadealong(vFormula[i + 2]); }
                                    if (vItem2 == "2") { TA2[2] = TA2[2] + c.tranformacadealong(vFormula[i + 2]); }
                                    if (vItem2 == "3") { TA2[3] = TA2[3] + c.tranformacadealong(vFormula[i + 2]); }
                                    if (vItem2 == "4") { TA2[4] = TA2[4] + c.tranformacadealong(vFormula[i + 2]); }
                                    if (vItem2 == "5") { TA2[5] = TA2[5] + c.tranformacadealong(vFormula[i + 2]); }
                                    if (vItem2 == "6") { TA2[6] = TA2[6] + c.tranformacadealong(vFormula[i + 2]); }
                                    if (vItem2 == "7") { TA2[7] = TA2[7] + c.tranformacadealong(vFormula[i + 2]); }
                                    if (vItem2 == "8") { TA2[8] = TA2[8] + c.tranformacadealong(vFormula[i + 2]); }
                                    if (vItem2 == "9") { TA2[9] = TA2[9] + c.tranformacadealong(vFormula[i + 2]); }
                                    if (vItem2 == "10") { TA2[10] = TA2[10] + c.tranformacadealong(vFormula[i + 2]); }
                                    if (vItem2 == "11") { TA2[11] = TA2[11] + c.tranformacadealong(vFormula[i + 2]); }
                                }
                                else
                                {
                                    if (vItem2 == "1") { TA1[1] = TA1[1] + c.tranformacadealong(vFormula[i + 2]); }
                                    if (vItem2 == "2") { TA1[2] = TA1[2] + c.tranformacadealong(vFormula[i + 2]); }
                                    if (vItem2 == "3") { TA1[3] = TA1[3] + c.tranformacadealong(vFormula[i + 2]); }
                                    if (vItem2 == "4") { TA1[4] = TA1[4] + c.tranformacadealong(vFormula[i + 2]); }
                                    if (vItem2 == "5") { TA1[5] = TA1[5] + c.tranformacadealong(vFormula[i + 2]); }
                                    if (vItem2 == "6") { TA1[6] = TA1[6] + c.tranformacadealong(vFormula[i + 2]); }
                                    if (vItem2 == "7") { TA1[7] = TA1[7] + c.tranformacadealong(vFormula[i + 2]); }
                                    if (vItem2 == "8") { TA1[8] = TA1[8] + c.tranformacadealong(vFormula[i + 2]); }
                                    if (vItem2 == "9") { TA1[9] = TA1[9] + c.tranformacadealong(vFormula[i + 2]); }
                                    if (vItem2 == "10") { TA1[10] = TA1[10] + c.tranformacadealong(vFormula[i + 2]); }
                                    if (vItem2 == "11") { TA1[11] = TA1[11] + c.tranformacadealong(vFormula[i + 2]); }
                                }
                                // Closes the Detail, so that the next matching record starts a
                                // sibling Detail rather than a child of this one.
                                wlm.WriteEndElement();

                            }
                        }

                        // Both totals blocks are written on every call, whichever array was
                        // filled. One of the two blocks is therefore built entirely from zero
                        // slots.
                        wlm.WriteStartElement("TaxpayerTotals");

                        // Totals 1 to 8 each read the slot with the same number.
                        wlm.WriteElementString("Stm4_Txp_Total1", c.Formatint(TA1[1].ToString()));
                        wlm.WriteElementString("Stm4_Txp_Total2", c.Formatint(TA1[2].ToString()));
                        wlm.WriteElementString("Stm4_Txp_Total3", c.Formatint(TA1[3].ToString()));
                        wlm.WriteElementString("Stm4_Txp_Total4", c.Formatint(TA1[4].ToString()));
                        wlm.WriteElementString("Stm4_Txp_Total5", c.Formatint(TA1[5].ToString()));
                        wlm.WriteElementString("Stm4_Txp_Total6", c.Formatint(TA1[6].ToString()));
                        wlm.WriteElementString("Stm4_Txp_Total7", c.Formatint(TA1[7].ToString()));
                        wlm.WriteElementString("Stm4_Txp_Total8", c.Formatint(TA1[8].ToString()));
                        // The element named Total11 reads slot 9. An anejo 1 record, whose item1
                        // is "9", therefore shows its amount here.
                        wlm.WriteElementString("Stm4_Txp_Total11", c.Formatint(TA1[9].ToString()));

                        wlm.WriteEndElement();

                        wlm.WriteStartElement("SpouseTotals");

                        // SpouseTotals follows the same layout from TA2. Slots 1 to 8 go to Totals
                        // 1 to 8, and slot 9 goes to Total11.
                        wlm.WriteElementString("Stm4_Sps_Total1", c.Formatint(TA2[1].ToString()));
                        wlm.WriteElementString("Stm4_Sps_Total2", c.Formatint(TA2[2].ToString()));
                        wlm.WriteElementString("Stm4_Sps_Total3", c.Formatint(TA2[3].ToString()));
                        wlm.WriteElementString("Stm4_Sps_Total4", c.Formatint(TA2[4].ToString()));
                        wlm.WriteElementString("Stm4_Sps_Total5", c.Formatint(TA2[5].ToString()));
                        wlm.WriteElementString("Stm4_Sps_Total6", c.Formatint(TA2[6].ToString()));
                        wlm.WriteElementString("Stm4_Sps_Total7", c.Formatint(TA2[7].ToString()));
                        wlm.WriteElementString("Stm4_Sps_Total8", c.Formatint(TA2[8].ToString()));
                        wlm.WriteElementString("Stm4_Sps_Total11", c.Formatint(TA2[9].ToString()));

                        wlm.WriteEndElement();

                      






                        // Closes Statement4. TaxpayerTotals and SpouseTotals stay nested inside
                        // it, after all the Details.
                        wlm.WriteEndElement();

                    }

                }

            }
            catch (Exception ex)
            {
                // A bare throw rethrows the same exception with its stack trace, after c.trampa
                // gets the message. If the failure happened mid-write, the caller's writer may
                // still have elements open.
                c.trampa(1, ex.Message); throw;
            }

        }

        /// <summary>
        /// Writes ScheduleE1 from three record sets, clienteid + "1", "2" and "3" + AnejoE1, which
        /// become items A, B and C. A record counts only when its contributor (offset 12), record
        /// number (offset 11) and anejo (offset 13) all equal the arguments. Returns true only when
        /// ScheduleE1 was written; any exception is logged and thrown on to the caller.
        /// </summary>
        protected internal bool anejoE1(XmlWriter wlm, string contribullente, string numeroderecord, string anejoqueletoca, string clienteid)
        {
            // The try covers all three reads and scans, so a record that is too short for its
            // offsets ends the call through the catch.
            try
            {

                long[] TA = new long[15 + 1];
                // TA1 slots 1, 2 and 3 hold the offset-8 sums of sets 1, 2 and 3, which become
                // E1_ItemA, ItemB and ItemC.
                long[] TA1 = new long[15 + 1];

                // Each of the three reads uses clienteid, then the set digit, then AnejoE1. A null
                // result for a set leaves its slot at zero, and the other sets are still scanned.
                string[] vFormula = c.BinRecordLectorI(clienteid + "1" + AnejoE1, Servidor);


                string[] vFormula4 = c.BinRecordLectorI(clienteid + "2" + AnejoE1, Servidor);


                string[] vFormula6 = c.BinRecordLectorI(clienteid + "3" + AnejoE1, Servidor);
                
                // cont gathers the distinct offset-11 values of matched records across all three
                // sets. Its count becomes E1Sequence.
                System.Collections.ArrayList cont = new System.Collections.ArrayList();






                // Set 1 fills slot 1. Sets 2 and 3 below repeat the same scan into slots 2 and 3.
                if(vFormula != null)
                {
                    for (int i1 = 0; i1 < vFormula.Length; i1++)
                    {

                        // Each DSP here needs at least 13 entries after it, because the key test
                        // reads up to offset 13. A shorter tail makes the index throw.
                        if (vFormula[i1] == DSP)
                        {

                            // The counter must reach 3, so all three keys have to match. Example:
                            // a record with the right contributor and record number but a
                            // different anejo scores 2 and is skipped.
                            int vCodicionintanejoE = 0;
                            if (contribullente == vFormula[i1 + 12]) { vCodicionintanejoE++; }
                            if (numeroderecord == vFormula[i1 + 11]) { vCodicionintanejoE++; }
                            if (anejoqueletoca == vFormula[i1 + 13]) { vCodicionintanejoE++; }
                            if (vCodicionintanejoE == 3)
                            {
                                TA[1] = TA[1] + c.tranformacadealong(vFormula[i1 + 4]);
                                // The offset-8 amount is the only sum that reaches the XML, as
                                // item A.
                                TA1[1] = TA1[1] + c.tranformacadealong(vFormula[i1 + 8]);

                                // ArrayList.Contains compares by string equality, so a record
                                // number already present is not added a second time.
                                if (!cont.Contains(vFormula[i1 + 11]))
                                {
                                    cont.Add(vFormula[i1 + 11]);
                                }
                            }
                        }
                    }
                }
                
                // Set 2 uses the same offsets and feeds slot 2, which becomes item B.
                if(vFormula4 != null)
                {
                    for (int i1 = 0; i1 < vFormula4.Length; i1++)
                    {
                        if (vFormula4[i1] == DSP)
                        {

                            int vCodicionintanejoE = 0;
                            if (contribullente == vFormula4[i1 + 12]) { vCodicionintanejoE++; }
                            if (numeroderecord == vFormula4[i1 + 11]) { vCodicionintanejoE++; }
                            if (anejoqueletoca == vFormula4[i1 + 13]) { vCodicionintanejoE++; }
                            if (vCodicionintanejoE == 3)
                            {
                                TA[2] = TA[2] + c.tranformacadealong(vFormula4[i1 + 4]);
                                TA1[2] = TA1[2] + c.tranformacadealong(vFormula4[i1 + 8]);
                                if (!cont.Contains(vFormula4[i1 + 11]))
                                {
                                    cont.Add(vFormula4[i1 + 11]);
                                }
                            }
                        }
                    }

                }
                
                // Set 3 uses the same offsets and feeds slot 3, which becomes item C.
                if(vFormula6 != null)
                {
                    for (int i1 = 0; i1 < vFormula6.Length; i1++)
                    {
                        if (vFormula6[i1] == DSP)
                        {

                            int vCodicionintanejoE = 0;
                            if (contribullente == vFormula6[i1 + 12]) { vCodicionintanejoE++; }
                            if (numeroderecord == vFormula6[i1 + 11]) { vCodicionintanejoE++; }
                            if (anejoqueletoca == vFormula6[i1 + 13]) { vCodicionintanejoE++; }
                            if (vCodicionintanejoE == 3)
                            {
                                TA[3] = TA[3] + c.tranformacadealong(vFormula6[i1 + 4]);
                                TA1[3] = TA1[3] + c.tranformacadealong(vFormula6[i1 + 8]);
                                if (!cont.Contains(vFormula6[i1 + 11]))
                                {
                                    cont.Add(vFormula6[i1 + 11]);
                                }
                            }
                        }
                    }
                }

                // vConBen turns true when any one slot is positive. Negative slots do not stop the
                // element from being written.
                bool vConBen = false;
                // vConTotal is a double, and it simply adds the three long slots together.
                double vConTotal = 0;

                if (TA1[1] > 0) { vConBen = true; }
                if (TA1[2] > 0) { vConBen = true; }
                if (TA1[3] > 0) { vConBen = true; }



                // Example: item A 500, item B -200 and item C 0 make vConBen true, and E1_Total
                // comes out as 300.
                vConTotal = vConTotal + TA1[1];
                vConTotal = vConTotal + TA1[2];
                vConTotal = vConTotal + TA1[3];

              

                // When no slot is positive, nothing is written and the method returns false.
                if (vConBen == true)
                {

                    // Item on Form
                    wlm.WriteStartElement("ScheduleE1");

                    // Every matched record has offset 11 equal to numeroderecord, so cont holds at
                    // most that one value. E1Sequence is therefore written from the count 1
                    // whenever this branch runs.
                    wlm.WriteElementString("E1Sequence", c.Formatint(cont.Count.ToString()));

                    wlm.WriteElementString("E1_ItemA", c.Formatint(TA1[1].ToString()));
                    wlm.WriteElementString("E1_ItemB", c.Formatint(TA1[2].ToString()));
                    wlm.WriteElementString("E1_ItemC", c.Formatint(TA1[3].ToString()));
                    // The double's ToString prints a whole number such as 300 without a decimal
                    // point before it reaches c.Formatint.
                    wlm.WriteElementString("E1_Total", c.Formatint(vConTotal.ToString()));

                    wlm.WriteEndElement();



                }
                // The return value is the same flag that decided whether ScheduleE1 was written.
                return vConBen;

            }
            catch(Exception ex)
            {
                // The exception goes to c.trampa and is then rethrown unchanged, so the caller
                // decides what to do with a partly written writer.
                c.trampa(1, ex.Message); throw;
            }
        }

        /// <summary>
        /// Writes ScheduleE from six record sets, clienteid + "1" through "6" + AnejoE. Sets 1 to 5
        /// share one layout: the keys are at offsets 11 (record number), 12 (contributor) and 13
        /// (anejo), offset 6 goes to Column4 and offset 8 goes to Column6. Returns true only when
        /// ScheduleE was written; any exception is logged and thrown on to the caller.
        /// </summary>
        protected internal bool anejoE(XmlWriter wlm, string contribullente, string numeroderecord, string anejoqueletoca, string clienteid, string secuensia)
        {

            // The try covers all six reads and scans, so a short record ends the call through the
            // catch.
            try
            {

                // For sets 1 to 5, TA holds the offset-6 sums that become Column4, and TA1 holds
                // the offset-8 sums that become Column6. Set 6 fills TA1 slots 6 and 7.
                long[] TA = new long[15 + 1];
                long[] TA1 = new long[15 + 1];

                // The six reads differ only in the digit placed between clienteid and AnejoE. A
                // null result for any set leaves its slots at zero.
                string[] vFormula = c.BinRecordLectorI(clienteid + "1" + AnejoE, Servidor);


                string[] vFormula4 = c.BinRecordLectorI(clienteid + "2" + AnejoE, Servidor);


                string[] vFormula6 = c.BinRecordLectorI(clienteid + "3" + AnejoE, Servidor);

                string[] vFormula8 = c.BinRecordLectorI(clienteid + "4" + AnejoE, Servidor);

                string[] vFormula10 = c.BinRecordLectorI(clienteid + "5" + AnejoE, Servidor);

                // Set 6 has a shorter layout than the other five, and its own scan below uses
                // different offsets.
                string[] vFormula12 = c.BinRecordLectorI(clienteid+"6" + AnejoE, Servidor);

                // Acd is added to only inside the write branch, so it holds a value only when
                // ScheduleE is written.
                long Acd = 0;

                if (vFormula != null)
                {
                    for (int i1 = 0; i1 < vFormula.Length; i1++)
                    {
                        // For sets 1 to 5, each DSP needs 13 entries after it, or the index throws
                        // and the catch passes the error on.
                        if (vFormula[i1] == DSP)
                        {

                            int vCodicionintanejoE = 0;
                            if (contribullente == vFormula[i1 + 12]) { vCodicionintanejoE++; }
                            if (numeroderecord == vFormula[i1 + 11]) { vCodicionintanejoE++; }
                            if (anejoqueletoca == vFormula[i1 + 13]) { vCodicionintanejoE++; }
                            // All three keys must match. A record that matches only two of them
                            // adds nothing to either column.
                            if (vCodicionintanejoE == 3)
                            {
                                // Offset 6 feeds Column4 item A, and offset 8 feeds Column6 item
                                // A.
                                TA[1] = TA[1] + c.tranformacadealong(vFormula[i1 + 6]);
                                TA1[1] = TA1[1] + c.tranformacadealong(vFormula[i1 + 8]);
                            }
                        }
                    }
                }
                
                // Set 2 feeds slot 2, which becomes item B in both columns.
                if (vFormula4 != null)
                {
                    for (int i1 = 0; i1 < vFormula4.Length; i1++)
                    {
                        if (vFormula4[i1] == DSP)
                        {

                            int vCodicionintanejoE = 0;
                            if (contribullente == vFormula4[i1 + 12]) { vCodicionintanejoE++; }
                            if (numeroderecord == vFormula4[i1 + 11]) { vCodicionintanejoE++; }
                            if (anejoqueletoca == vFormula4[i1 + 13]) { vCodicionintanejoE++; }
                            if (vCodicionintanejoE == 3)
                            {
                                TA[2] = TA[2] + c.tranformacadealong(vFormula4[i1 + 6]);
                                TA1[2] = TA1[2] + c.tranformacadealong(vFormula4[i1 + 8]);
                            }
                        }
                    }
                }
                // Set 3 feeds slot 3, which becomes item C in both columns.
                if (vFormula6 != null)
                {
                    for (int i1 = 0; i1 < vFormula6.Length; i1++)
                    {
                        if (vFormula6[i1] == DSP)
                        {

                            int vCodicionintanejoE = 0;
                            if (contribullente == vFormula6[i1 + 12]) { vCodicionintanejoE++; }
                            if (numeroderecord == vFormula6[i1 + 11]) { vCodicionintanejoE++; }
                            if (anejoqueletoca == vFormula6[i1 + 13]) { vCodicionintanejoE++; }
                            if (vCodicionintanejoE == 3)
                            {
                                TA[3] = TA[3] + c.tranformacadealong(vFormula6[i1 + 6]);
                                TA1[3] = TA1[3] + c.tranformacadealong(vFormula6[i1 + 8]);
                            }
                        }
                    }
                }

                //inicio vFormula8 
                if(vFormula8 != null)
                {
                    // Set 4 feeds slot 4, which becomes item D in both columns.
                    for (int i1 = 0; i1 < vFormula8.Length; i1++)
                    {
                        if (vFormula8[i1] == DSP)
                        {

                            int vCodicionintanejoE = 0;
                            if (contribullente == vFormula8[i1 + 12]) { vCodicionintanejoE++; }
                            if (numeroderecord == vFormula8[i1 + 11]) { vCodicionintanejoE++; }
                            if (anejoqueletoca == vFormula8[i1 + 13]) { vCodicionintanejoE++; }
                            if (vCodicionintanejoE == 3)
                            {
                                TA[4] = TA[4] + c.tranformacadealong(vFormula8[i1 + 6]);
                                TA1[4] = TA1[4] + c.tranformacadealong(vFormula8[i1 + 8]);
                            }
                        }
                    }
                }
                //fin vFormula8 


                //inicio vFormula10  
                if(vFormula10 != null)
                {
                    // Set 5 feeds slot 5, which becomes item E in both columns.
                    for (int i1 = 0; i1 < vFormula10.Length; i1++)
                    {
                        if (vFormula10[i1] == DSP)
                        {

                            int vCodicionintanejoE = 0;
                            if (contribullente == vFormula10[i1 + 12]) { vCodicionintanejoE++; }
                            if (numeroderecord == vFormula10[i1 + 11]) { vCodicionintanejoE++; }
                            if (anejoqueletoca == vFormula10[i1 + 13]) { vCodicionintanejoE++; }
                            if (vCodicionintanejoE == 3)
                            {
                                TA[5] = TA[5] + c.tranformacadealong(vFormula10[i1 + 6]);
                                TA1[5] = TA1[5] + c.tranformacadealong(vFormula10[i1 + 8]);
                            }
                        }
                    }
                }

                //fin vFormula10 


                //inicio vFormula12 
                
                if(vFormula12 != null)
                {
                    // Set 6 is scanned with its own offsets, so a DSP here needs only 5 entries
                    // after it.
                    for (int i1 = 0; i1 < vFormula12.Length; i1++)
                    {
                        if (vFormula12[i1] == DSP)
                        {

                            int vCodicionintanejoE = 0;
                            // In set 6 the keys sit at offset 3 (contributor), offset 4 (record
                            // number) and offset 5 (anejo), not at 12, 11 and 13.
                            if (contribullente == vFormula12[i1 + 3]) { vCodicionintanejoE++; }
                            if (numeroderecord == vFormula12[i1 + 4]) { vCodicionintanejoE++; }
                            if (anejoqueletoca == vFormula12[i1 + 5]) { vCodicionintanejoE++; }
                            if (vCodicionintanejoE == 3)
                            {
                                // Offset 1 becomes E_Col6_ItemF, and offset 2 becomes
                                // E_VehicleLeaseNumber.
                                TA1[6] = TA1[6] + c.tranformacadealong(vFormula12[i1 + 1]);
                                TA1[7] = TA1[7] + c.tranformacadealong(vFormula12[i1 + 2]);
                            }
                        }
                    }
                }
                //fin vFormula12 



                bool vConBen = false;

                // Only the TA1 slots decide whether ScheduleE is written. Example: a record with
                // offset 6 of 1000 and offset 8 of 0, and nothing else, writes no ScheduleE even
                // though Column4 would show 1000.
                if (TA1[1] > 0) { vConBen = true; }
                if (TA1[2] > 0) { vConBen = true; }
                if (TA1[3] > 0) { vConBen = true; }
                if (TA1[4] > 0) { vConBen = true; }
                if (TA1[5] > 0) { vConBen = true; }
                if (TA1[6] > 0) { vConBen = true; }
                if (TA1[7] > 0) { vConBen = true; }





                // When every slot is zero or negative, the method writes nothing and returns
                // false.
                if (vConBen == true)
                {
                    // Item on Form
                    wlm.WriteStartElement("ScheduleE");
                    // secuensia is written exactly as passed, without going through c.Formatint.
                    wlm.WriteElementString("ESequence", secuensia);


                    // Column4 carries items A to E only, because set 6 adds nothing to TA.
                    wlm.WriteStartElement("Column4");
                    wlm.WriteElementString("E_Col4_ItemA", c.Formatint(TA[1].ToString()));

                    wlm.WriteElementString("E_Col4_ItemB", c.Formatint(TA[2].ToString()));
                    wlm.WriteElementString("E_Col4_ItemC", c.Formatint(TA[3].ToString()));

                    wlm.WriteElementString("E_Col4_ItemD", c.Formatint(TA[4].ToString()));

                    wlm.WriteElementString("E_Col4_ItemE", c.Formatint(TA[5].ToString()));

                    wlm.WriteEndElement();

                    // Column6 carries items A to F, with F coming from set 6 offset 1.
                    wlm.WriteStartElement("Column6");
                    wlm.WriteElementString("E_Col6_ItemA", c.Formatint(TA1[1].ToString()));

                    wlm.WriteElementString("E_Col6_ItemB", c.Formatint(TA1[2].ToString()));
                    wlm.WriteElementString("E_Col6_ItemC", c.Formatint(TA1[3].ToString()));

                    wlm.WriteElementString("E_Col6_ItemD", c.Formatint(TA1[4].ToString()));

                    wlm.WriteElementString("E_Col6_ItemE", c.Formatint(TA1[5].ToString()));

                    wlm.WriteElementString("E_Col6_ItemF", c.Formatint(TA1[6].ToString()));
                    wlm.WriteEndElement();


                    // Slot 7 is written outside Column6, directly under ScheduleE.
                    wlm.WriteElementString("E_VehicleLeaseNumber", c.Formatint(TA1[7].ToString()));

                    // Acd adds all seven TA1 slots, slot 7 included. Example: item A 200, item F
                    // 50 and slot 7 of 2 give an E_Total built from 252.
                    Acd = Acd + TA1[1];
                    Acd = Acd + TA1[2];
                    Acd = Acd + TA1[3];
                    Acd = Acd + TA1[4];
                    Acd = Acd + TA1[5];
                    Acd = Acd + TA1[6];
                    Acd = Acd + TA1[7];

                    wlm.WriteElementString("E_Total", c.Formatint(Acd.ToString()));

                    // Closes ScheduleE, so Column4, Column6, the lease number and the total all
                    // stay inside it.
                    wlm.WriteEndElement();



                }

                // The returned flag matches whether ScheduleE was written.
                return vConBen;

            }
            catch (Exception ex)
            {
                // The message goes to c.trampa and the same exception is rethrown to the caller.
                c.trampa(1, ex.Message); throw;
            }
        }

        /// <summary>
        /// Writes Statement17 with one Detail per matching asset, read from the five record sets
        /// clienteid + "1" through "5" + AnejoE. The arrays are read twice: the first pass only
        /// decides whether any offset-8 sum is positive, and the second writes the Details and
        /// rebuilds the totals. For the same arguments, its column totals equal the E_Col4 and
        /// E_Col6 items A to E that anejoE writes, because both read offsets 6 and 8 from the same
        /// records, less the assets whose type is two characters or fewer (their Detail has no
        /// amounts).
        /// </summary>
        protected internal void statement17(XmlWriter wlm, string contribullente, string numeroderecord, string anejoqueletoca, string clienteid, string Anoa)
        {

            // The try covers both passes, so a failure during the second pass can leave
            // Statement17 and a Detail open on the writer.
            try
            {

                // In the second pass, TA sums offset 6 for Column4 and TA1 sums offset 8 for
                // Column6, one slot per set.
                long[] TA = new long[15 + 1];
                long[] TA1 = new long[15 + 1];

                // Five sets are read here with the same keys anejoE uses for sets 1 to 5. Set 6 is
                // not read.
                string[] vFormula = c.BinRecordLectorI(clienteid + "1" + AnejoE, Servidor);


                string[] vFormula4 = c.BinRecordLectorI(clienteid + "2" + AnejoE, Servidor);


                string[] vFormula6 = c.BinRecordLectorI(clienteid + "3" + AnejoE, Servidor);

                string[] vFormula8 = c.BinRecordLectorI(clienteid + "4" + AnejoE, Servidor);
                string[] vFormula10 = c.BinRecordLectorI(clienteid + "5" + AnejoE, Servidor);





                bool vConBen = false;

                // The first pass only fills the slots that the gate below tests.
                if (vFormula != null)
                {
                    for (int i1 = 0; i1 < vFormula.Length; i1++)
                    {
                        if (vFormula[i1] == DSP)
                        {

                            int vCodicionintanejoE = 0;
                            if (contribullente == vFormula[i1 + 12]) { vCodicionintanejoE++; }
                            if (numeroderecord == vFormula[i1 + 11]) { vCodicionintanejoE++; }
                            if (anejoqueletoca == vFormula[i1 + 13]) { vCodicionintanejoE++; }
                            if (vCodicionintanejoE == 3)
                            {
                                // The TA values summed in this pass are cleared before the second
                                // pass, so only TA1 affects the result.
                                TA[1] = TA[1] + c.tranformacadealong(vFormula[i1 + 5]);
                                TA1[1] = TA1[1] + c.tranformacadealong(vFormula[i1 + 8]);
                            }
                        }
                    }
                }
                //inicio vFormula4 


                if (vFormula4 != null)
                {
                    for (int i1 = 0; i1 < vFormula4.Length; i1++)
                    {
                        if (vFormula4[i1] == DSP)
                        {

                            int vCodicionintanejoE = 0;
                            if (contribullente == vFormula4[i1 + 12]) { vCodicionintanejoE++; }
                            if (numeroderecord == vFormula4[i1 + 11]) { vCodicionintanejoE++; }
                            if (anejoqueletoca == vFormula4[i1 + 13]) { vCodicionintanejoE++; }
                            if (vCodicionintanejoE == 3)
                            {
                                TA[2] = TA[2] + c.tranformacadealong(vFormula4[i1 + 6]);
                                TA1[2] = TA1[2] + c.tranformacadealong(vFormula4[i1 + 8]);
                            }
                        }
                    }
                }
                //fin vFormula4 


                //inicio vFormula6 

                if (vFormula6 != null)
                {
                    for (int i1 = 0; i1 < vFormula6.Length; i1++)
                    {
                        if (vFormula6[i1] == DSP)
                        {

                            int vCodicionintanejoE = 0;
                            if (contribullente == vFormula6[i1 + 12]) { vCodicionintanejoE++; }
                            if (numeroderecord == vFormula6[i1 + 11]) { vCodicionintanejoE++; }
                            if (anejoqueletoca == vFormula6[i1 + 13]) { vCodicionintanejoE++; }
                            if (vCodicionintanejoE == 3)
                            {
                                TA[3] = TA[3] + c.tranformacadealong(vFormula6[i1 + 6]);
                                TA1[3] = TA1[3] + c.tranformacadealong(vFormula6[i1 + 8]);
                            }
                        }
                    }
                }
                //fin vFormula6 

                //inicio vFormula8 
                if (vFormula8 != null)
                {
                    for (int i1 = 0; i1 < vFormula8.Length; i1++)
                    {
                        if (vFormula8[i1] == DSP)
                        {
                            int vCodicionintanejoE = 0;
                            if (contribullente == vFormula8[i1 + 12]) { vCodicionintanejoE++; }
                            if (numeroderecord == vFormula8[i1 + 11]) { vCodicionintanejoE++; }
                            if (anejoqueletoca == vFormula8[i1 + 13]) { vCodicionintanejoE++; }
                            if (vCodicionintanejoE == 3)
                            {
                                TA[4] = TA[4] + c.tranformacadealong(vFormula8[i1 + 6]);
                                TA1[4] = TA1[4] + c.tranformacadealong(vFormula8[i1 + 8]);
                            }
                        }
                    }
                }
                // fin vFormula8 

                // inicio vFormula10 

                if (vFormula10 != null)
                {
                    for (int i1 = 0; i1 < vFormula10.Length; i1++)
                    {
                        if (vFormula10[i1] == DSP)
                        {

                            int vCodicionintanejoE = 0;
                            if (contribullente == vFormula10[i1 + 12]) { vCodicionintanejoE++; }
                            if (numeroderecord == vFormula10[i1 + 11]) { vCodicionintanejoE++; }
                            if (anejoqueletoca == vFormula10[i1 + 13]) { vCodicionintanejoE++; }
                            if (vCodicionintanejoE == 3)
                            {
                                TA[5] = TA[5] + c.tranformacadealong(vFormula10[i1 + 6]);
                                TA1[5] = TA1[5] + c.tranformacadealong(vFormula10[i1 + 8]);
                            }
                        }
                    }
                }


                // The gate counts every matching record, including those with a short type.
                // Statement17 can therefore be written when only short-type records carry a
                // positive offset-8 amount, and its totals are then built from zero.
                if (TA1[1] > 0) { vConBen = true; }
                if (TA1[2] > 0) { vConBen = true; }
                if (TA1[3] > 0) { vConBen = true; }
                if (TA1[4] > 0) { vConBen = true; }
                if (TA1[5] > 0) { vConBen = true; }


                if (vConBen == true)
                {
                    // The second pass adds the same amounts again, so the slots are zeroed first.
                    // Without this reset, a single asset with 400 at offset 8 would give a Column6
                    // total of 800.
                    TA[1] = 0; TA1[1] = 0;
                    TA[2] = 0; TA1[2] = 0;
                    TA[3] = 0; TA1[3] = 0;
                    TA[4] = 0; TA1[4] = 0;
                    TA[5] = 0; TA1[5] = 0;




                    // Item on Form
                    wlm.WriteStartElement("Statement17");


                    //inicio vFormula 
                    if (vFormula != null)
                    {
                        // The second pass over set 1 writes its Details and rebuilds slot 1 at the
                        // same time.
                        for (int i1 = 0; i1 < vFormula.Length; i1++)
                        {
                            if (vFormula[i1] == DSP)
                            {

                                // These are the same three key tests as in the first pass, so both
                                // passes select the same records.
                                int vCodicionintanejoE = 0;
                                if (contribullente == vFormula[i1 + 12]) { vCodicionintanejoE++; }
                                if (numeroderecord == vFormula[i1 + 11]) { vCodicionintanejoE++; }
                                if (anejoqueletoca == vFormula[i1 + 13]) { vCodicionintanejoE++; }
                                if (vCodicionintanejoE == 3)
                                {
                                    // Every matched record opens a Detail, and that includes the
                                    // short-type records that end early below.
                                    wlm.WriteStartElement("Detail");
                                    // Stm17_Item1 carries the number of the set the record came
                                    // from, here "1".
                                    wlm.WriteElementString("Stm17_Item1", "1");

                                    // The trimmed type is written back into vFormula, so the
                                    // written value and the length test both use it. Example: " A
                                    // " becomes "A", whose length of 1 means no amounts follow.
                                    vFormula[i1 + 1] = vFormula[i1 + 1].Trim();
                                    wlm.WriteElementString("Stm17_TypeOfProperty", vFormula[i1 + 1]);
                                    // A type of two characters or fewer closes its Detail with no
                                    // amounts, and the next asset follows.
                                    if(vFormula[i1 + 1].Length <= 2)
                                    {
                                        wlm.WriteEndElement();
                                        // The continue also skips the two additions below, so a
                                        // short-type asset adds nothing to the column totals.
                                        continue;
                                    }
                                    
                                    string vFormula1 = "";
                                    vFormula1 = vFormula[i1 + 3];
                                    // The raw offset-3 value and Anoa go to
                                    // fc.fConviertedd_mm_YYaCCYY_MM_DDE, and its result is written
                                    // as the date unchanged.
                                    vFormula1 = fc.fConviertedd_mm_YYaCCYY_MM_DDE(vFormula1, Anoa);
                                    wlm.WriteElementString("Stm17_DateAcquired", vFormula1);



                                    // Offset 4 is written as the original cost, 6 as the
                                    // depreciation claimed before, 7 as the useful life and 8 as
                                    // the current depreciation, each through c.Formatint.
                                    wlm.WriteElementString("Stm17_OriginalCost", c.Formatint(vFormula[i1 + 4]));

                                    wlm.WriteElementString("Stm17_DepreciationClaimedPrevious", c.Formatint(vFormula[i1 + 6]));

                                    wlm.WriteElementString("Stm17_EstimatedUsefulLife", c.Formatint(vFormula[i1 + 7]));

                                    wlm.WriteElementString("Stm17_DepreciationClaimedCurrent", c.Formatint(vFormula[i1 + 8]));




                                    // The totals take the same offsets 6 and 8 that this Detail
                                    // has just written, so each column total equals the sum of its
                                    // written Details.
                                    TA[1] = TA[1] + c.tranformacadealong(vFormula[i1 + 6]);
                                    TA1[1] = TA1[1] + c.tranformacadealong(vFormula[i1 + 8]);



                                    // Closes the Detail for an asset that has amounts.
                                    wlm.WriteEndElement();

                                }
                            }
                        }
                    }

                    //inicio vFormula4 

                    if (vFormula4 != null)
                    {
                        // Set 2 repeats the set 1 steps, with Stm17_Item1 "2" and totals in slot
                        // 2.
                        for (int i1 = 0; i1 < vFormula4.Length; i1++)
                        {
                            if (vFormula4[i1] == DSP)
                            {

                                int vCodicionintanejoE = 0;
                                if (contribullente == vFormula4[i1 + 12]) { vCodicionintanejoE++; }
                                if (numeroderecord == vFormula4[i1 + 11]) { vCodicionintanejoE++; }
                                if (anejoqueletoca == vFormula4[i1 + 13]) { vCodicionintanejoE++; }
                                if (vCodicionintanejoE == 3)
                                {
                                    wlm.WriteStartElement("Detail");
                                    wlm.WriteElementString("Stm17_Item1", "2");

                                    vFormula4[i1 + 1] = vFormula4[i1 + 1].Trim();
                                    wlm.WriteElementString("Stm17_TypeOfProperty", vFormula4[i1 + 1]);
                                    // The same trimmed-length test applies here, and a short type
                                    // skips the amounts and the slot 2 additions.
                                    if (vFormula4[i1 + 1].Length <= 2)
                                    {
                                        wlm.WriteEndElement();
                                        continue;
                                    }

                                    string vFormula41 = "";
                                    vFormula41 = vFormula4[i1 + 3];
                                    vFormula41 = fc.fConviertedd_mm_YYaCCYY_MM_DDE(vFormula41, Anoa);
                                    wlm.WriteElementString("Stm17_DateAcquired", vFormula41);



                                    wlm.WriteElementString("Stm17_OriginalCost", c.Formatint(vFormula4[i1 + 4]));

                                    wlm.WriteElementString("Stm17_DepreciationClaimedPrevious", c.Formatint(vFormula4[i1 + 6]));

                                    wlm.WriteElementString("Stm17_EstimatedUsefulLife", c.Formatint(vFormula4[i1 + 7]));

                                    wlm.WriteElementString("Stm17_DepreciationClaimedCurrent", c.Formatint(vFormula4[i1 + 8]));




                                    TA[2] = TA[2] + c.tranformacadealong(vFormula4[i1 + 6]);
                                    TA1[2] = TA1[2] + c.tranformacadealong(vFormula4[i1 + 8]);



                                    wlm.WriteEndElement();

                                }
                            }
                        }
                    }
                    //fin vFormula4 

                    //inicio vFormula6 
                    if (vFormula6 != null)
                    {
                        // Set 3 repeats the same steps, with Stm17_Item1 "3" and totals in slot 3.
                        for (int i1 = 0; i1 < vFormula6.Length; i1++)
                        {
                            if (vFormula6[i1] == DSP)
                            {

                                int vCodicionintanejoE = 0;
                                if (contribullente == vFormula6[i1 + 12]) { vCodicionintanejoE++; }
                                if (numeroderecord == vFormula6[i1 + 11]) { vCodicionintanejoE++; }
                                if (anejoqueletoca == vFormula6[i1 + 13]) { vCodicionintanejoE++; }
                                if (vCodicionintanejoE == 3)
                                {
                                    wlm.WriteStartElement("Detail");
                                    wlm.WriteElementString("Stm17_Item1", "3");

                                    vFormula6[i1 + 1] = vFormula6[i1 + 1].Trim();
                                    wlm.WriteElementString("Stm17_TypeOfProperty", vFormula6[i1 + 1]);
                                    if (vFormula6[i1 + 1].Length <= 2)
                                    {
                                        wlm.WriteEndElement();
                                        continue;
                                    }
                                    string vFormula61 = "";
                                    vFormula61 = vFormula6[i1 + 3];
                                    vFormula61 = fc.fConviertedd_mm_YYaCCYY_MM_DDE(vFormula61, Anoa);
                                    wlm.WriteElementString("Stm17_DateAcquired", vFormula61);



                                    wlm.WriteElementString("Stm17_OriginalCost", c.Formatint(vFormula6[i1 + 4]));

                                    wlm.WriteElementString("Stm17_DepreciationClaimedPrevious", c.Formatint(vFormula6[i1 + 6]));

                                    wlm.WriteElementString("Stm17_EstimatedUsefulLife", c.Formatint(vFormula6[i1 + 7]));

                                    wlm.WriteElementString("Stm17_DepreciationClaimedCurrent", c.Formatint(vFormula6[i1 + 8]));




                                    TA[3] = TA[3] + c.tranformacadealong(vFormula6[i1 + 6]);
                                    TA1[3] = TA1[3] + c.tranformacadealong(vFormula6[i1 + 8]);



                                    wlm.WriteEndElement();

                                }
                            }
                        }
                    }
                    //fin vFormula6 

                    //inicio vFormula8 
                    if (vFormula8 != null)
                    {
                        // Set 4 repeats the same steps, with Stm17_Item1 "4" and totals in slot 4.
                        for (int i1 = 0; i1 < vFormula8.Length; i1++)
                        {
                            if (vFormula8[i1] == DSP)
                            {

                                int vCodicionintanejoE = 0;
                                if (contribullente == vFormula8[i1 + 12]) { vCodicionintanejoE++; }
                                if (numeroderecord == vFormula8[i1 + 11]) { vCodicionintanejoE++; }
                                if (anejoqueletoca == vFormula8[i1 + 13]) { vCodicionintanejoE++; }
                                if (vCodicionintanejoE == 3)
                                {

                                    wlm.WriteStartElement("Detail");
                                    wlm.WriteElementString("Stm17_Item1", "4");

                                    vFormula8[i1 + 1] = vFormula8[i1 + 1].Trim();
                                    wlm.WriteElementString("Stm17_TypeOfProperty", vFormula8[i1 + 1]);
                                    if (vFormula8[i1 + 1].Length <= 2)
                                    {
                                        wlm.WriteEndElement();
                                        continue;
                                    }
                                    string vFormula81 = "";
                                    vFormula81 = vFormula8[i1 + 3];
                                    vFormula81 = fc.fConviertedd_mm_YYaCCYY_MM_DDE(vFormula81, Anoa);
                                    wlm.WriteElementString("Stm17_DateAcquired", vFormula81);



                                    wlm.WriteElementString("Stm17_OriginalCost", c.Formatint(vFormula8[i1 + 4]));

                                    wlm.WriteElementString("Stm17_DepreciationClaimedPrevious", c.Formatint(vFormula8[i1 + 6]));

                                    wlm.WriteElementString("Stm17_EstimatedUsefulLife", c.Formatint(vFormula8[i1 + 7]));

                                    wlm.WriteElementString("Stm17_DepreciationClaimedCurrent", c.Formatint(vFormula8[i1 + 8]));




                                    TA[4] = TA[4] + c.tranformacadealong(vFormula8[i1 + 6]);
                                    TA1[4] = TA1[4] + c.tranformacadealong(vFormula8[i1 + 8]);


                                    wlm.WriteEndElement();
                                }
                            }
                        }
                    }
                    //fin vFormula8 


                    //inicio vFormula10 
                    if (vFormula10 != null)
                    {
                        // Set 5 repeats the same steps, with Stm17_Item1 "5" and totals in slot 5.
                        for (int i1 = 0; i1 < vFormula10.Length; i1++)
                        {
                            if (vFormula10[i1] == DSP)
                            {

                                int vCodicionintanejoE = 0;
                                if (contribullente == vFormula10[i1 + 12]) { vCodicionintanejoE++; }
                                if (numeroderecord == vFormula10[i1 + 11]) { vCodicionintanejoE++; }
                                if (anejoqueletoca == vFormula10[i1 + 13]) { vCodicionintanejoE++; }
                                if (vCodicionintanejoE == 3)
                                {

                                    wlm.WriteStartElement("Detail");
                                    wlm.WriteElementString("Stm17_Item1", "5");

                                    vFormula10[i1 + 1] = vFormula10[i1 + 1].Trim();
                                    wlm.WriteElementString("Stm17_TypeOfProperty", vFormula10[i1 + 1]);
                                    if (vFormula10[i1 + 1].Length <= 2)
                                    {
                                        wlm.WriteEndElement();
                                        continue;
                                    }

                                    string vFormula101 = "";
                                    vFormula101 = vFormula10[i1 + 3];
                                    vFormula101 = fc.fConviertedd_mm_YYaCCYY_MM_DDE(vFormula101, Anoa);
                                    wlm.WriteElementString("Stm17_DateAcquired", vFormula101);



                                    wlm.WriteElementString("Stm17_OriginalCost", c.Formatint(vFormula10[i1 + 4]));

                                    wlm.WriteElementString("Stm17_DepreciationClaimedPrevious", c.Formatint(vFormula10[i1 + 6]));

                                    wlm.WriteElementString("Stm17_EstimatedUsefulLife", c.Formatint(vFormula10[i1 + 7]));

                                    wlm.WriteElementString("Stm17_DepreciationClaimedCurrent", c.Formatint(vFormula10[i1 + 8]));




                                    TA[5] = TA[5] + c.tranformacadealong(vFormula10[i1 + 6]);
                                    TA1[5] = TA1[5] + c.tranformacadealong(vFormula10[i1 + 8]);


                                    wlm.WriteEndElement();
                                }
                            }
                        }
                    }
                    //fin vFormula10 

                    wlm.WriteStartElement("Column4");
                    // The Column4 totals come after every Detail, with Total1 to Total5 taken from
                    // slots 1 to 5 of TA.
                    wlm.WriteElementString("Stm17_Col4_Total1", c.Formatint(TA[1].ToString()));

                    wlm.WriteElementString("Stm17_Col4_Total2", c.Formatint(TA[2].ToString()));
                    wlm.WriteElementString("Stm17_Col4_Total3", c.Formatint(TA[3].ToString()));

                    wlm.WriteElementString("Stm17_Col4_Total4", c.Formatint(TA[4].ToString()));

                    wlm.WriteElementString("Stm17_Col4_Total5", c.Formatint(TA[5].ToString()));

                    wlm.WriteEndElement();

                    wlm.WriteStartElement("Column6");
                    // The Column6 totals are taken from slots 1 to 5 of TA1, which the second pass
                    // rebuilt.
                    wlm.WriteElementString("Stm17_Col6_Total1", c.Formatint(TA1[1].ToString()));

                    wlm.WriteElementString("Stm17_Col6_Total2", c.Formatint(TA1[2].ToString()));
                    wlm.WriteElementString("Stm17_Col6_Total3", c.Formatint(TA1[3].ToString()));

                    wlm.WriteElementString("Stm17_Col6_Total4", c.Formatint(TA1[4].ToString()));

                    wlm.WriteElementString("Stm17_Col6_Total5", c.Formatint(TA1[5].ToString()));
                    wlm.WriteEndElement();

                    // Closes Statement17, the element opened after the gate, and returns the
                    // writer to the depth it had on entry.
                    wlm.WriteEndElement();
                }

            }
            catch (Exception ex) { c.trampa(1, ex.Message); throw; }
        }
    
    }
}
