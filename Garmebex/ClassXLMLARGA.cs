/*
 * Scans a flat array of strings for every position equal to DSP and, for each one whose selection
 * flag is "1", writes a ScheduleH element to the given XmlWriter. Each field is read at a fixed
 * offset from the matching index, and origen picks between two layouts, "h" and "w", that differ
 * only in a few offsets and fixed values. Child elements are written in a set order: pension
 * details, then H_PensionReportedForm, then Part1 with Items 1 to 6 and Part2 with Items 7 to 13.
 * Amounts and years go through c.Formatint and c.Formatintb, and the start date goes through fc
 * using Ano. The writer must already be open and positioned where ScheduleH elements may appear,
 * and any exception is passed to c.trampa and thrown again.
 */
using System;
namespace Garmebex
{
    public partial class ClassXLMLARGA : automlib.Clasedata
    {
        /// <summary>
        /// Any exception, such as a record shorter than the fixed offsets, is logged and thrown on
        /// to Guarda_FormaLargaxlm, which returns false with the message in listaqerrores.
        /// </summary>
        protected internal void AnejoH(System.Xml.XmlWriter wlm, string[] datadeanejoh, string clienteid, string origen,string[] heding)  
        {
            //Graba dato de anejo hhhhhhhhhhh
            try
            {

                // Ano is passed as the year argument of the start-date conversion below.
                Ano = "2021";
                
                // tl records whether the current match is selected for output. It is reset at
                // every match, so one record's flag cannot carry over to the next.
                bool tl = false;
                // Each field of a record sits at a fixed offset from the index where DSP was
                // found, so the array must hold at least i + 171 elements (the largest offset is
                // 170). The scan does not stop at the first match: every position equal to DSP
                // that passes the flag check writes its own ScheduleH.
                for (int i = 0; i < (datadeanejoh.Length); i++)
                {
                    // The test uses string value equality, so only an entry with exactly the same
                    // text as DSP starts a record. The index i where it matches becomes the base
                    // for every offset read below.
                    if (DSP == datadeanejoh[i])
                    {
                        // Resetting here means a record is written only on the strength of its own
                        // flag. A "1" seen at an earlier match has no effect.
                        tl = false;
                        // valor is the one scratch variable for every element below. Each section
                        // either resets it or overwrites it before writing, so the order of
                        // assignments decides what ends up in the output.
                        string valor = "";

                        // The origen comparisons are exact and case-sensitive, so "H" or "W" match
                        // neither branch and the record is skipped.
                        if (origen == "h")
                        {
                            // For "h" the selection flag is at offset 77. For "w" it is at offset
                            // 62.
                            valor = datadeanejoh[77 + i];
                        }
                        if (origen == "w")
                        {
                            // Example: a match at i = 10 in a "w" array reads its flag from index
                            // 72. For "h" it would read index 87.
                            valor = datadeanejoh[62 + i];
                        }
                       
                        // Only a flag of exactly "1" writes the record. For any origen other than
                        // "h" or "w", valor stays "" and nothing is written.
                        if (valor == "1")
                        {
                            tl = true;
                        }
                        // Everything below runs only for a selected record. An unselected match
                        // writes nothing, not even an empty ScheduleH.
                        if (tl == true)
                        {
                            // This element stays open across every section below. It is closed
                            // only by the last WriteEndElement in this block, so every start/end
                            // pair in between must stay balanced.
                            wlm.WriteStartElement("ScheduleH");
                           
                            valor = "";
                            // The default is "Taxpayer". Only a "2" in the recipient field (74 for
                            // "h", 55 for "w") switches it to "Spouse".
                            valor = "Taxpayer";




                            // Because of short-circuit evaluation, the origen test runs first, so
                            // an "h" record never reads index 55 + i and a "w" record never reads
                            // 74 + i. Example: an "h" record at i = 0 with index 74 equal to "2"
                            // gives "Spouse". A value of "1" or "" keeps "Taxpayer".
                            if ((origen == "h") && ((datadeanejoh[74 + i]) == "2")) { valor = "Spouse"; }
                            if ((origen == "w") && ((datadeanejoh[55 + i]) == "2")) { valor = "Spouse"; }
                            
                            // WriteElementString escapes the text, so the value is written as
                            // given with no further formatting.
                            wlm.WriteElementString("H_RecipientOfPension",valor);
                            // For "h", either flag at 65 or 70 gives "Annuity". For "w" the flag
                            // at 160 is tested last, so it wins when both 160 and 168 are "1".
                            valor = "Pension";
                            if (origen == "h")
                            {
                                // Example for "h": if index 65 is "" and index 70 is "1", the
                                // result is "Annuity". If both are "", it stays "Pension".
                                if ((datadeanejoh[65 + i]) == "1") { valor = "Annuity"; }
                                if ((datadeanejoh[70 + i]) == "1") { valor = "Annuity"; }
                            }
                            if (origen == "w")
                            {
                                // Because "Pension" is already the default, a "1" at 168 leaves
                                // the value as it was. Only the flag at 160 can change the "w"
                                // result.
                                if ((datadeanejoh[168 + i]) == "1") { valor = "Pension"; }
                                if ((datadeanejoh[160 + i]) == "1") { valor = "Annuity"; }
                            }
                            wlm.WriteElementString("H_TypeOfIncome", valor);
                            // The value is cleared so that an origen other than "h" or "w" writes
                            // an empty H_PensionGranter instead of the income type.
                            valor = "";
                            
                            if (origen == "h")
                            {
                                // The default is "ELA". The flag at 158 is tested after 157, so
                                // "PVT" wins when both are "1". "w" records are always "FED".
                                valor = "ELA";
                                if ((datadeanejoh[157 + i]) == "1") { valor = "FED"; }
                                if ((datadeanejoh[158 + i]) == "1") { valor = "PVT"; }
                            }
                            if (origen == "w")
                            {
                                valor = "FED";
                            }

                            // Written for every selected record. It holds one of "ELA", "FED" or
                            // "PVT", or is empty when origen is neither layout.
                            wlm.WriteElementString("H_PensionGranter", valor);
                            valor = "";

                            // Both statement types read offsets 169 and 170. "NQP" wins when both
                            // are "1", and the element is written empty when neither is.
                            if (origen == "h")
                            {
                                // Example: index 169 equal to "1" and index 170 equal to "" gives
                                // "ELA". Any value other than "1", including "Y", counts as not
                                // set.
                                if ((datadeanejoh[169 + i]) == "1") { valor = "ELA"; }
                                if ((datadeanejoh[170 + i]) == "1") { valor = "NQP"; }

                            }
                            if (origen == "w")
                            {
                                if ((datadeanejoh[169 + i]) == "1") { valor = "ELA"; }
                                if ((datadeanejoh[170 + i]) == "1") { valor = "NQP"; }
                            }


                            // Like the elements before it, this is always written, even when the
                            // value is empty, so the set of child elements is the same for every
                            // record.
                            wlm.WriteElementString("H_GrantedPrivateBusinessSub", valor);
                            // XmlWriter only accepts attributes before content, so H_OtherDesc has
                            // to be written before WriteValue. It is added whenever field 104 is
                            // non-empty, whichever place flag is set.
                            wlm.WriteStartElement("H_PlaceServicePerformed");
                            // The value is cleared so the place value starts empty and does not
                            // inherit the business-sub value written just before.
                            valor = "";
                            if (origen == "h")
                            {
                                // Only the raw field is tested for emptiness. The attribute holds
                                // what c.iso3contryE returns for it, and that text is not checked
                                // here.
                                if ((datadeanejoh[104 + i]) != "") { wlm.WriteAttributeString("H_OtherDesc", c.iso3contryE(datadeanejoh[104 + i])); }
                                // The flags are tested in order, so a later one wins: with 153 and
                                // 155 both "1" the value is "Other". With no flag set the element
                                // is written empty.
                                if ((datadeanejoh[153 + i]) == "1") { valor = "PR"; }
                                if ((datadeanejoh[154 + i]) == "1") { valor = "USA"; }
                                if ((datadeanejoh[155 + i]) == "1") { valor = "Other"; }
                                // WriteValue puts the place code, or an empty string, as the
                                // element text after any attribute.
                                wlm.WriteValue(valor);
                            }

                            if (origen == "w")
                            {
                                if ((datadeanejoh[104 + i]) != "") { wlm.WriteAttributeString("H_OtherDesc", c.iso3contryE(datadeanejoh[104 + i])); }
                                
                                valor = "";
                                if ((datadeanejoh[153 + i]) == "1") { valor = "PR"; }
                                if ((datadeanejoh[154 + i]) == "1") { valor = "USA"; }
                                if ((datadeanejoh[155 + i]) == "1") { valor = "Other"; }
                                wlm.WriteValue(valor);
                            }
                            // Closes H_PlaceServicePerformed. Its start is not conditional on
                            // origen, so it is closed for every selected record.
                            wlm.WriteEndElement();
                            if (origen == "w")
                            {
                                // The three fields are joined day-position first with hyphens:
                                // "15", "06", "98" give "15-06-98", passed together with Ano. The
                                // "h" and "w" branches build the same string.
                                valor = fc.fConviertedd_mm_YYaCCYY_MM_DDE(datadeanejoh[103 + i] + "-" + datadeanejoh[102 + i] + "-" + datadeanejoh[101 + i], Ano);
                            }
                            if (origen == "h")
                            {
                                // The array holds the date in three separate fields, 101 to 103,
                                // and they are only joined here. fc receives the joined text and
                                // Ano, and its result is written as is.
                                valor = fc.fConviertedd_mm_YYaCCYY_MM_DDE(datadeanejoh[103 + i] + "-" + datadeanejoh[102 + i] + "-" + datadeanejoh[101 + i], Ano);
                            }

                            // For an origen other than "h" or "w", valor still holds the "" set
                            // before the place flags, so the date element is written empty.
                            wlm.WriteElementString("H_DateStartedPension", valor);
                            valor = "";
                          
                            if (origen == "w")
                            {
                                // The payer name comes from offset 24 for "w" and offset 150 for
                                // "h".
                                valor = (datadeanejoh[24 + i]);
                            }
                            if (origen == "h")
                            { 
                                // Example: an "h" record at i = 4 takes the payer name from index
                                // 154. A "w" record at the same position would use index 28.
                                valor =(datadeanejoh[150 + i]);
                           }
                            

                            // The payer name is written exactly as stored, without passing through
                            // Formatint or any other conversion.
                            wlm.WriteElementString("H_PensionerPayerName",valor);
                            // The ID type is the same fixed value for both statement types.
                            wlm.WriteElementString("H_PensionPayerIDType","FEIN");
                            if (origen == "h")
                            {
                                // Hyphens are stripped, so "66-0123456" becomes "660123456". The
                                // field is at 12 for "h" and 32 for "w".
                                valor = (datadeanejoh[12 + i]).Replace("-", "");
                            }
                            if (origen == "w")
                            {
                                 valor = (datadeanejoh[32 + i]).Replace("-", "");

                            }
                            // Replace removes every hyphen, not only the first, so the written ID
                            // is the raw field with all hyphens removed.
                            wlm.WriteElementString("H_PensionerID",valor);
                            // This element is opened for every selected record and closed after
                            // the form code. Only "h" records can add attributes to it.
                            wlm.WriteStartElement("H_PensionReportedForm");
                            if (origen == "h")
                            {

                                // Each control or confirmation attribute is written only when its
                                // field is non-empty, and always before the element value.
                                if ((datadeanejoh[19 + i]) != "") { wlm.WriteAttributeString("H_ControlNumber4807C", (datadeanejoh[19 + i])); }
                                // The control attribute at 19 is written before the confirmation
                                // attribute at 44, so that is their order in the output. Either
                                // can be present without the other.
                                if ((datadeanejoh[44 + i]) != "") { wlm.WriteAttributeString("H_ConfirmationNumber4807C", (datadeanejoh[44 + i])); }

                            // "h" records always report "7C" and "w" records always report "1099".
                            // No other field affects this value.
                            valor = "7C";

                            // The form code is written as element text, so it must follow both
                            // optional attributes.
                            wlm.WriteValue(valor);
                            }
                            if (origen == "w")
                            {
                                 // "w" records never carry the control or confirmation attributes.
                                 // Their form element holds only the text "1099".
                                 valor = "1099";

                                wlm.WriteValue(valor);


                            }
                            // Closes H_PensionReportedForm before Part1 opens, so Part1 is a
                            // sibling of it inside ScheduleH rather than a child.
                            wlm.WriteEndElement();
                            // Part1 holds Items 1 to 6 and is closed after H_Item6.
                            wlm.WriteStartElement("Part1");
                            if (origen == "w")
                            {
                                 // Example: an "h" or "w" record at i = 5 takes Item 1 from index
                                 // 110. From here on the "h" and "w" branches assign from the same
                                 // offsets.
                                 valor = (datadeanejoh[105 + i]);
                            }
                            if (origen == "h")
                            {
                                valor = (datadeanejoh[105 + i]);
                            }
                        

                            // Item 1 comes from offset 105. Amounts go through Formatint, and
                            // years go through Formatintb.
                            wlm.WriteElementString("H_Item1",c.Formatint(valor));
                            // Years 119-122 pair with amounts 123-126 (the year offset plus 4).
                            // The fifth pair is reversed: year 144, amount 143. A pair is written
                            // only when its year field is non-empty, so an amount with no year is
                            // dropped.
                            wlm.WriteStartElement("H_Item2");
                            // The year field is read into valor only to decide whether the pair is
                            // written. The attribute values are then read again directly from the
                            // array.
                            if (origen == "w")
                            { 
                                valor = (datadeanejoh[119 + i]);
                          }if(origen=="h")
                          {
                                valor = (datadeanejoh[119 + i]);
                            }
                            // All attributes must be written before the element text (WriteValue), or
                            // XmlWriter throws.
                            if (valor != "")
                            {
                                // Example: with index 119 + i equal to "2019" and 123 + i equal to
                                // "1500", H_Year1 holds c.Formatintb("2019") and H_Amount1 holds
                                // c.Formatint("1500").
                                wlm.WriteAttributeString("H_Year1",c.Formatintb(datadeanejoh[119 + i]));
                                wlm.WriteAttributeString("H_Amount1",c.Formatint(datadeanejoh[123 + i]));
                            }
                            if (origen == "h")
                            { 
                                valor = (datadeanejoh[120 + i]);
                       }
                            if (origen == "w")
                            { 
                                valor = (datadeanejoh[120 + i]);
                            }
                            if (valor != "")
                            {
                                wlm.WriteAttributeString("H_Year2",c.Formatintb(datadeanejoh[120 + i]));
                                wlm.WriteAttributeString("H_Amount2",c.Formatint(datadeanejoh[124 + i]));
                            }
                            if (origen == "h")
                            {
                                valor = (datadeanejoh[121 + i]);
                            }
                            if (origen == "w")
                            {
                                valor = (datadeanejoh[121 + i]);
                            }
                            if (valor != "")
                            {
                                wlm.WriteAttributeString("H_Year3",c.Formatintb(datadeanejoh[121 + i]));
                                wlm.WriteAttributeString("H_Amount3",c.Formatint(datadeanejoh[125 + i]));
                            }
                            if (origen == "h")
                            {
                                valor = (datadeanejoh[122 + i]);
                            }
                            if (origen == "w")
                            {
                                valor = (datadeanejoh[122 + i]);
                            }
                            if (valor != "")
                            {
                                wlm.WriteAttributeString("H_Year4",c.Formatintb(datadeanejoh[122 + i]));
                                wlm.WriteAttributeString("H_Amount4",c.Formatint(datadeanejoh[126 + i]));
                            }
                            if (origen == "h")
                            {
                                valor = (datadeanejoh[144 + i]);
                            }
                            if (origen == "w")
                            {
                                valor = (datadeanejoh[144 + i]);
                            }
                            // This fifth pair tests the array entry directly instead of valor. For
                            // "h" and "w" the result is the same, because valor was just set from
                            // that entry.
                            if ((datadeanejoh[144 + i]) != "")
                            {
                                wlm.WriteAttributeString("H_Year5",c.Formatintb(datadeanejoh[144 + i]));
                                wlm.WriteAttributeString("H_Amount5",c.Formatint(datadeanejoh[143 + i]));

                            }


                            if (origen == "w")
                            {
                                valor = (datadeanejoh[106 + i]);
                            }
                            if (origen == "h")
                            {
                                valor = (datadeanejoh[106 + i]);
                            }
                            
                            // The element text for Item 2 comes from offset 106. It is written
                            // after every year and amount attribute, and it is written even when
                            // no pair was present.
                            wlm.WriteValue(c.Formatint(valor));
                            // Closes H_Item2. Item 3A, Item 3B and Items 4 to 6 follow as siblings
                            // inside Part1.
                            wlm.WriteEndElement();
                            // Years 127-130 pair with amounts 131-134, and the fifth pair is year
                            // 146 with amount 145. Each pair depends only on its year field.
                            wlm.WriteStartElement("H_Item3A");
                            if (origen == "w")
                            {
                                valor = (datadeanejoh[127 + i]);
                            }
                            if (origen == "h")
                            {
                                valor = (datadeanejoh[127 + i]);
                            }

                            // Only the year field decides whether a pair is written. An amount at
                            // 131 + i with an empty year 127 + i does not appear in the output.
                            if (valor != "")
                            {
                                wlm.WriteAttributeString("H_Year1",c.Formatintb(datadeanejoh[127 + i]));
                                wlm.WriteAttributeString("H_Amount1",c.Formatint(datadeanejoh[131 + i]));
                            }
                            if (origen == "h")
                            {
                                valor = (datadeanejoh[128 + i]);
                            }
                            if (origen == "w")
                            {
                                valor = (datadeanejoh[128 + i]);
                            }

                            if (valor != "")
                            {
                                wlm.WriteAttributeString("H_Year2",c.Formatintb(datadeanejoh[128 + i]));
                                wlm.WriteAttributeString("H_Amount2",c.Formatint(datadeanejoh[132 + i]));
                            }
                            if (origen == "w")
                            {
                                valor = (datadeanejoh[129 + i]);
                            }
                            if (origen == "h")
                            {
                                valor = (datadeanejoh[129 + i]);
                            }

                            // The third to fifth pairs of Item 3A test the array entries directly,
                            // but they behave the same as the valor checks above them.
                            if ((datadeanejoh[129 + i]) != "")
                            {
                                wlm.WriteAttributeString("H_Year3",c.Formatintb(datadeanejoh[129 + i]));
                                wlm.WriteAttributeString("H_Amount3",c.Formatint(datadeanejoh[133 + i]));
                            }
                            if (origen == "w")
                            {
                                valor = (datadeanejoh[130 + i]);
                            }
                            if (origen == "h")
                            {
                                valor = (datadeanejoh[130 + i]);
                            }

                            if ((datadeanejoh[130 + i]) != "")
                            {
                                wlm.WriteAttributeString("H_Year4",c.Formatintb(datadeanejoh[130 + i]));
                                wlm.WriteAttributeString("H_Amount4",c.Formatint(datadeanejoh[134 + i]));
                            }
                            if (origen == "w")
                            {
                                valor = (datadeanejoh[146 + i]);
                            }
                            if (origen == "h")
                            {
                                valor = (datadeanejoh[146 + i]);
                            }

                            if ((datadeanejoh[146 + i]) != "")
                            {
                                wlm.WriteAttributeString("H_Year5",c.Formatintb(datadeanejoh[146 + i]));
                                wlm.WriteAttributeString("H_Amount5",c.Formatint(datadeanejoh[145 + i]));
                            }
                            if (origen == "w")
                            {
                                valor = (datadeanejoh[107 + i]);
                            }
                            if (origen == "h")
                            {
                                valor = (datadeanejoh[107 + i]);
                            }
                            
                            // The element text for Item 3A is the Formatint result of offset 107,
                            // written after whichever year and amount attributes were present.
                            wlm.WriteValue(c.Formatint(valor));
                            wlm.WriteEndElement();
                            // Years 135-138 pair with amounts 139-142, and the fifth pair is year
                            // 148 with amount 147. Each pair depends only on its year field.
                            wlm.WriteStartElement("H_Item3B");
                            if (origen == "w")
                            {
                                valor = (datadeanejoh[135 + i]);
                            }
                            if (origen == "h")
                            {
                                valor = (datadeanejoh[135 + i]);
                            }

                            // Item 3B uses the same rule as Item 3A. Example: year 135 + i equal
                            // to "" skips H_Year1 and H_Amount1 even if amount 139 + i holds a
                            // value.
                            if (valor != "")
                            {
                                wlm.WriteAttributeString("H_Year1",c.Formatintb(datadeanejoh[135 + i]));
                                wlm.WriteAttributeString("H_Amount1",c.Formatint(datadeanejoh[139 + i]));
                            }
                            if (origen == "w")
                            {
                                valor = (datadeanejoh[136 + i]);
                            }
                            if (origen == "h")
                            {
                                valor = (datadeanejoh[136 + i]);
                            }

                            if (valor != "")
                            {
                                wlm.WriteAttributeString("H_Year2",c.Formatintb(datadeanejoh[136 + i]));
                                wlm.WriteAttributeString("H_Amount2",c.Formatint(datadeanejoh[140 + i]));
                            }
                            if (origen == "w")
                            {
                                valor = (datadeanejoh[137 + i]);
                            }
                            if (origen == "h")
                            {
                                valor = (datadeanejoh[137 + i]);
                            }

                            if (valor != "")
                            {
                                wlm.WriteAttributeString("H_Year3",c.Formatintb(datadeanejoh[137 + i]));
                                wlm.WriteAttributeString("H_Amount3",c.Formatint(datadeanejoh[141 + i]));
                            }
                            if (origen == "h")
                            {
                                valor = (datadeanejoh[138 + i]);
                            }
                            if (origen == "w")
                            {
                                valor = (datadeanejoh[138 + i]);
                            }

                            if (valor != "")
                            {
                                wlm.WriteAttributeString("H_Year4",c.Formatintb(datadeanejoh[138 + i]));
                                wlm.WriteAttributeString("H_Amount4",c.Formatint(datadeanejoh[142 + i]));
                            }
                            if (origen == "h")
                            {
                                valor = (datadeanejoh[148 + i]);
                            }
                            if (origen == "w")
                            {
                                valor = (datadeanejoh[148 + i]);
                            }

                            if (valor != "")
                            {
                                wlm.WriteAttributeString("H_Year5",c.Formatintb(datadeanejoh[148 + i]));
                                wlm.WriteAttributeString("H_Amount5",c.Formatint(datadeanejoh[147 + i]));
                            }
                            
                            if (origen == "w")
                            {
                                valor = (datadeanejoh[108 + i]);
                            }
                            if (origen == "h")
                            {
                                valor = (datadeanejoh[108 + i]);
                            }
                            
                            // The element text for Item 3B is the Formatint result of offset 108,
                            // written after its attributes.
                            wlm.WriteValue(c.Formatint(valor));
                            wlm.WriteEndElement();
                            
                            if (origen == "w")
                            {
                                valor = (datadeanejoh[109 + i]);
                            }
                            if (origen == "h")
                            {
                                valor = (datadeanejoh[109 + i]);
                            }
                            // Items 4, 5 and 6 read consecutive offsets 109, 110 and 111. They are
                            // plain elements with no attributes, written inside Part1.
                            wlm.WriteElementString("H_Item4",c.Formatint(valor));
                            if (origen == "h")
                            {
                                valor = (datadeanejoh[110 + i]);
                            }
                            if (origen == "w")
                            {
                                valor = (datadeanejoh[110 + i]);
                            }
                            wlm.WriteElementString("H_Item5",c.Formatint(valor));
                            
                            if (origen == "h")
                            {
                                valor = (datadeanejoh[111 + i]);
                            }
                            if (origen == "w")
                            {
                                valor = (datadeanejoh[111 + i]);
                            }
                            wlm.WriteElementString("H_Item6",c.Formatint(valor));
                            // The closing order matters. This call closes Part1, and the last two
                            // calls close Part2 and then the ScheduleH opened at the top.
                            wlm.WriteEndElement();
                            // Part2 opens after Part1 has been closed, so it is a sibling of Part1
                            // inside ScheduleH. Its Items 7 to 13 read the consecutive offsets 112
                            // to 118.
                            wlm.WriteStartElement("Part2");
                            if (origen == "w")
                            {
                                valor = (datadeanejoh[112 + i]);
                            }
                            if (origen == "h")
                            {
                                valor = (datadeanejoh[112 + i]);
                            }
                            // Every Part2 item is written even when its field is empty. Formatint
                            // then receives the empty string.
                            wlm.WriteElementString("H_Item7",c.Formatint(valor));
                             // Item 8 reads offset 113 without checking origen.
                             valor = (datadeanejoh[113 + i]);
                            
                            
                            wlm.WriteElementString("H_Item8",c.Formatint(valor));
                            
                            if (origen == "h")
                            {
                                valor = (datadeanejoh[114 + i]);
                            }
                            if (origen == "w")
                            {
                                valor = (datadeanejoh[114 + i]);
                            }
                            // Items 9 to 13 follow the same pattern: both origen branches read the
                            // same offset, and the value goes through Formatint.
                            wlm.WriteElementString("H_Item9",c.Formatint(valor));
                            if (origen == "h")
                            {
                                valor = (datadeanejoh[115 + i]);
                            }
                            if (origen == "w")
                            {
                                valor = (datadeanejoh[115 + i]);
                            }
                            wlm.WriteElementString("H_Item10",c.Formatint(valor));
                            if (origen == "w")
                            {
                                valor = (datadeanejoh[116 + i]);
                            }
                            if (origen == "h")
                            {
                                valor = (datadeanejoh[116 + i]);
                            }
                            wlm.WriteElementString("H_Item11",c.Formatint(valor));
                            if (origen == "w")
                            {
                                valor = (datadeanejoh[117 + i]);
                            }
                            if (origen == "h")
                            {
                                valor = (datadeanejoh[117 + i]);
                            }
                            wlm.WriteElementString("H_Item12",c.Formatint(valor));
                            if (origen == "w")
                            {
                                valor = (datadeanejoh[118 + i]);
                            }
                            if (origen == "h")
                            {
                                valor = (datadeanejoh[118 + i]);
                            }
                            wlm.WriteElementString("H_Item13",c.Formatint(valor));
                            // Closes Part2. The start elements opened inside Part2 (its items)
                            // were closed by WriteElementString itself.
                            wlm.WriteEndElement();
                            // After ScheduleH is closed, the scan resumes at i + 1, not past this
                            // record's fields. Any of those fields that equals DSP is then tested
                            // as a new record start.
                            wlm.WriteEndElement();
                        }

                    }



                }






            }


            catch (Exception ex) { c.trampa(1, ex.Message); throw; }
        }


    }
   
    }
