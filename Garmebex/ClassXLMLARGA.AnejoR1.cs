using automlib;
using System;
using System.Xml;


namespace Garmebex
{
    public partial class ClassXLMLARGA : Clasedata
    {
        /// <summary>
        /// Writes Schedule R1 into an XML document that the caller has already opened. datasr1 is
        /// one flat array of strings. An entry begins wherever a value equals DSP, and each field
        /// of that entry sits at a fixed offset from that position. contribuyentequeletoca selects
        /// the output: "2" writes only the ScheduleR1Spouse element, and any other value writes
        /// ScheduleR1. The two branches exclude each other, so exactly one root element is written
        /// per call. The parameters clienteid, Anoa, estpes, TipoAnejCO and heding are not read in
        /// this method.
        /// </summary>
        protected internal void anejoR1(XmlWriter wlm, string clienteid, string Anoa, string estpes, bool TipoAnejCO,
            string[] datasr1, string contribuyentequeletoca, string[] heding, bool cotrue, string estadpers)
        {
            // Any exception inside the block, such as an entry whose offsets reach past the end of
            // datasr1, is thrown on to the caller after c.trampa shows the message.
            try//variables principales
            {
                // "3" is handled in this branch as well. In Parts 1 and 3 it takes entries of
                // every owner.
                if (contribuyentequeletoca != "2")
                {
                    // ta[0] and ta[1] hold the Part 2 totals and ta[2] and ta[3] hold the Part 4
                    // totals. The remaining slots are never used.
                    long[] ta = new long[10];
                    wlm.WriteStartElement("ScheduleR1");
                    string Formato1 = "";
                    string A = "Taxpayer";
                    // The value is "Both" only when cotrue is false and estadpers is "1";
                    // otherwise it stays "Taxpayer". The same rule is repeated before Part 3, so
                    // both headers always agree.
                    if (!cotrue && estadpers == "1") { A = "Both"; }
                    wlm.WriteElementString("R1_TaxpayerOrSpouse", A);//contribuyente o conyuge
                    #region schedule r


                    // RT is reset to 0 for each entry in both passes, so an entry that matches none
                    // of the three markers is read as a K1 entry, never with the last entry's type.
                    int RT = 0;
                    // The scan runs over every index, including indexes that are themselves field
                    // values. A field that happens to equal DSP is therefore also treated as the
                    // start of an entry.
                    for (int u = 0; u < datasr1.Length; u++)//seccion de desegregado
                    {
                        // The marker position u is the base for every fixed offset below, such as
                        // u + 239 for the kind and u + 280 for the K1 flag.
                        if (DSP == datasr1[u])
                        {
                            RT = 0;
                            // The three checks run in order and a later match overwrites an
                            // earlier one. "480f" beats the flag at +280, which beats "CONDUCTO".
                            // For example, kind "CONDUCTO" together with flag "1" ends up as RT =
                            // 2.
                            if (datasr1[239 + u] == "CONDUCTO") { RT = 1; }
                            if (datasr1[u + 280] == "1") { RT = 2; }
                            if (datasr1[239 + u] == "480f") { RT = 3; }

                            // The owner code is read from +130 for conduit entries and from +100
                            // for the others.
                            if (RT == 1) { Formato1 = datasr1[u + 130]; }
                            if (RT == 2 || RT == 0) { Formato1 = datasr1[u + 100]; }
                            if (RT == 3) { Formato1 = datasr1[u + 100]; }

                            // The owner must equal the requested owner, except that "3" accepts
                            // entries of every owner.
                            if (Formato1 == contribuyentequeletoca
                                || contribuyentequeletoca == "3")
                            {
                                // Conduit entries keep their fields 100 positions further along
                                // than the others. For example, the ID is at +302 for a conduit
                                // entry and at +202 for any other entry. This +100 shift holds for
                                // every field below.
                                if (RT == 1)
                                { Formato1 = datasr1[u + 302]; }
                                else { Formato1 = datasr1[u + 202]; }

                                // Entries whose ID has 6 characters or fewer, including an empty
                                // ID, produce no detail and add nothing to the Part 2 totals. This
                                // check runs on the ID before the dashes are removed.
                                if (Formato1.Length > 6)
                                {
                                    wlm.WriteStartElement("PartnershipDetail");

                                    // An entry with no marker (RT 0) is a K1 entry.
                                    if (RT == 1) { A = "EC"; }
                                    if (RT == 2 || RT == 0) { A = "K1"; }
                                    if (RT == 3) { A = "F"; }
                                    wlm.WriteElementString("R1_P1_FormType", A);//tipo de formato

                                    // The year type defaults to "Calendar" and becomes "Fiscal"
                                    // only when the flag is exactly "1".
                                    A = "Calendar";
                                    //PARTE 1
                                    if (RT == 1) { Formato1 = datasr1[u + 376]; } else { Formato1 = datasr1[u + 276]; }
                                    if (Formato1 == "1") { A = "Fiscal"; }
                                    wlm.WriteElementString("R1_P1_YearType", A);//tipo de ano

                                    if (RT == 1) { Formato1 = datasr1[u + 377]; } else { Formato1 = datasr1[u + 277]; }
                                    if (Formato1 == "1") { A = "Yes"; } else { A = "No"; }
                                    wlm.WriteElementString("R1_P1_OptionalTaxYN", A);//tipo de reportaex opcional

                                    if (RT == 1) { Formato1 = datasr1[u + 385]; } else { Formato1 = datasr1[u + 285]; }
                                    if (Formato1 == "1") { A = "Yes"; } else { A = "No"; }
                                    wlm.WriteElementString("R1_P1_SalesYN", A);//si la reporto ventas o no

                                    if (RT == 1) { Formato1 = datasr1[u + 301]; } else { Formato1 = datasr1[u + 201]; }
                                    wlm.WriteElementString("R1_P1_Name", Formato1);//nombre del comanditario o comanditado

                                    // The ID type is always written as "FEIN", whatever the
                                    // content of the ID.
                                    wlm.WriteElementString("R1_P1_IDType", "FEIN");//tipo de id o fein

                                    if (RT == 1) { Formato1 = datasr1[u + 302]; } else { Formato1 = datasr1[u + 202]; }
                                    // Dashes are removed before formatting, so "12-3456789" and
                                    // "123456789" produce the same output.
                                    wlm.WriteElementString("R1_P1_ID", c.formatsse(Formato1.Replace("-", "")));//tipo de id o fein

                                    if (RT == 1) { Formato1 = datasr1[u + 303]; } else { Formato1 = datasr1[u + 203]; }
                                    // The control and confirmation numbers are written as raw
                                    // strings. Amounts go through c.Formatint.
                                    wlm.WriteElementString("R1_P1_ControlNo", Formato1);//numero de control

                                    if (RT == 1) { Formato1 = datasr1[u + 304]; } else { Formato1 = datasr1[u + 204]; }
                                    wlm.WriteElementString("R1_P1_ConfirmationNo", Formato1);//confirmation

                                    if (RT == 1) { Formato1 = datasr1[u + 381]; } else { Formato1 = datasr1[u + 281]; }
                                    wlm.WriteElementString("R1_P1_ProvisionPartnershipGross", c.Formatint(Formato1));//proveedor de cspren

                                    if (RT == 1) { Formato1 = datasr1[u + 382]; } else { Formato1 = datasr1[u + 282]; }
                                    wlm.WriteElementString("R1_P1_ProvisionPassThroughGross", c.Formatint(Formato1));//proveedor de spren

                                    if (RT == 1) { Formato1 = datasr1[u + 383]; } else { Formato1 = datasr1[u + 283]; }
                                    wlm.WriteElementString("R1_P1_PartnershipGross", c.Formatint(Formato1));//cspren

                                    if (RT == 1) { Formato1 = datasr1[u + 384]; } else { Formato1 = datasr1[u + 284]; }
                                    wlm.WriteElementString("R1_P1_PassThroughGross", c.Formatint(Formato1));//spren

                                    if (RT == 1) { Formato1 = datasr1[u + 305]; } else { Formato1 = datasr1[u + 205]; }
                                    wlm.WriteElementString("R1_P1_Item1", c.Formatint(Formato1));//capital propiedad, planta y equipo

                                    if (RT == 1) { Formato1 = datasr1[u + 306]; } else { Formato1 = datasr1[u + 206]; }
                                    wlm.WriteElementString("R1_P1_Item2A", c.Formatint(Formato1));//sustancial

                                    if (RT == 1) { Formato1 = datasr1[u + 307]; } else { Formato1 = datasr1[u + 207]; }
                                    wlm.WriteElementString("R1_P1_Item2B", c.Formatint(Formato1));//sustancial reevaluado

                                    if (RT == 1) { Formato1 = datasr1[u + 308]; } else { Formato1 = datasr1[u + 208]; }
                                    wlm.WriteElementString("R1_P1_Item2C", c.Formatint(Formato1));//otras propiedades

                                    if (RT == 1) { Formato1 = datasr1[u + 309]; } else { Formato1 = datasr1[u + 209]; }
                                    wlm.WriteElementString("R1_P1_Item2D", c.Formatint(Formato1));//otras propiedades reevaluadas

                                    if (RT == 1) { Formato1 = datasr1[u + 310]; } else { Formato1 = datasr1[u + 210]; }
                                    wlm.WriteElementString("R1_P1_Item2E", c.Formatint(Formato1));//depreciacion

                                    if (RT == 1) { Formato1 = datasr1[u + 311]; } else { Formato1 = datasr1[u + 211]; }
                                    wlm.WriteElementString("R1_P1_Item2F", c.Formatint(Formato1));//amortizacion

                                    if (RT == 1) { Formato1 = datasr1[u + 313]; } else { Formato1 = datasr1[u + 213]; }
                                    wlm.WriteElementString("R1_P1_Item3A", c.Formatint(Formato1));//agricultura

                                    if (RT == 1) { Formato1 = datasr1[u + 314]; } else { Formato1 = datasr1[u + 214]; }
                                    wlm.WriteElementString("R1_P1_Item3B", c.Formatint(Formato1));//bebidas

                                    if (RT == 1) { Formato1 = datasr1[u + 315]; } else { Formato1 = datasr1[u + 215]; }
                                    wlm.WriteElementString("R1_P1_Item3C", c.Formatint(Formato1));//comercial

                                    if (RT == 1) { Formato1 = datasr1[u + 316]; } else { Formato1 = datasr1[u + 216]; }
                                    wlm.WriteElementString("R1_P1_Item3D", c.Formatint(Formato1));//construccion

                                    if (RT == 1) { Formato1 = datasr1[u + 317]; } else { Formato1 = datasr1[u + 217]; }
                                    wlm.WriteElementString("R1_P1_Item3E", c.Formatint(Formato1));//financiera

                                    if (RT == 1) { Formato1 = datasr1[u + 318]; } else { Formato1 = datasr1[u + 218]; }
                                    wlm.WriteElementString("R1_P1_Item3F", c.Formatint(Formato1));//industrial manufactura

                                    if (RT == 1) { Formato1 = datasr1[u + 319]; } else { Formato1 = datasr1[u + 219]; }
                                    wlm.WriteElementString("R1_P1_Item3G", c.Formatint(Formato1));//alojamiento

                                    if (RT == 1) { Formato1 = datasr1[u + 320]; } else { Formato1 = datasr1[u + 220]; }
                                    wlm.WriteElementString("R1_P1_Item3H", c.Formatint(Formato1));//bienes raiz

                                    if (RT == 1) { Formato1 = datasr1[u + 321]; } else { Formato1 = datasr1[u + 221]; }
                                    wlm.WriteElementString("R1_P1_Item3I", c.Formatint(Formato1));//transportacion

                                    if (RT == 1) { Formato1 = datasr1[u + 322]; } else { Formato1 = datasr1[u + 222]; }
                                    wlm.WriteElementString("R1_P1_Item3J", c.Formatint(Formato1));//otras agrupaciones

                                    if (RT == 1) { Formato1 = datasr1[u + 323]; } else { Formato1 = datasr1[u + 223]; }
                                    wlm.WriteElementString("R1_P1_Item4", c.Formatint(Formato1));//Patentes y marcas que sustenta

                                    //PARTE 2

                                    if (RT == 1) { Formato1 = datasr1[u + 324]; } else { Formato1 = datasr1[u + 224]; }
                                    wlm.WriteElementString("R1_P2_Item5A", c.Formatint(Formato1));//que cumple 2025

                                    if (RT == 1) { Formato1 = datasr1[u + 325]; } else { Formato1 = datasr1[u + 225]; }
                                    wlm.WriteElementString("R1_P2_Item5B", c.Formatint(Formato1));//que cumple 2026

                                    if (RT == 1) { Formato1 = datasr1[u + 326]; } else { Formato1 = datasr1[u + 226]; }
                                    wlm.WriteElementString("R1_P2_Item5C", c.Formatint(Formato1));//preexistente sin la enmienda

                                    // Item 5D reads from +212/+312, which lies inside the Part 1
                                    // offset range and is not in sequence with the other Part 2
                                    // items.
                                    if (RT == 1) { Formato1 = datasr1[u + 312]; } else { Formato1 = datasr1[u + 212]; }
                                    wlm.WriteElementString("R1_P2_Item5D", c.Formatint(Formato1));//preexistente con la enmienda

                                    if (RT == 1) { Formato1 = datasr1[u + 327]; } else { Formato1 = datasr1[u + 227]; }
                                    wlm.WriteElementString("R1_P2_Item6A", c.Formatint(Formato1));//benef agricola

                                    if (RT == 1) { Formato1 = datasr1[u + 328]; } else { Formato1 = datasr1[u + 228]; }
                                    wlm.WriteElementString("R1_P2_Item6B", c.Formatint(Formato1));//ahorro enegetico

                                    if (RT == 1) { Formato1 = datasr1[u + 329]; } else { Formato1 = datasr1[u + 229]; }
                                    wlm.WriteElementString("R1_P2_Item6C", c.Formatint(Formato1));//incentivos sector agricola

                                    if (RT == 1) { Formato1 = datasr1[u + 330]; } else { Formato1 = datasr1[u + 230]; }
                                    wlm.WriteElementString("R1_P2_Item6D", c.Formatint(Formato1));//incentivo energetico

                                    if (RT == 1) { Formato1 = datasr1[u + 331]; } else { Formato1 = datasr1[u + 231]; }
                                    wlm.WriteElementString("R1_P2_Item7A", c.Formatint(Formato1));//2025

                                    // Items 7B and 7C jump to +268/+368 and +269/+369 instead of
                                    // continuing after 7A at +231.
                                    if (RT == 1) { Formato1 = datasr1[u + 368]; } else { Formato1 = datasr1[u + 268]; }
                                    wlm.WriteElementString("R1_P2_Item7B", c.Formatint(Formato1));//2026

                                    if (RT == 1) { Formato1 = datasr1[u + 369]; } else { Formato1 = datasr1[u + 269]; }
                                    wlm.WriteElementString("R1_P2_Item7C", c.Formatint(Formato1));//2027

                                    if (RT == 1) { Formato1 = datasr1[u + 332]; } else { Formato1 = datasr1[u + 232]; }
                                    wlm.WriteElementString("R1_P2_Item8", c.Formatint(Formato1));//ingreso neto cumple con 2025

                                    // The totals are added only after the detail element is
                                    // closed, so only entries that were actually written are
                                    // counted.
                                    wlm.WriteEndElement();//fin del partnership detail

                                    // These offsets match Item 7C and Item 8 above. As a worked
                                    // example, two entries with 7C values "1500" and "2500" give
                                    // ta[0] = 4000, which becomes Item 9.
                                    if (RT == 1) { A = datasr1[u + 369]; } else { A = datasr1[u + 269]; }
                                    ta[0] += c.tranformacadealong(A);
                                    if (RT == 1) { A = datasr1[u + 332]; } else { A = datasr1[u + 232]; }
                                    ta[1] += c.tranformacadealong(A);
                                }
                            }
                        }
                    }

                    // Part2Totals is written even when no entry matched, and in that case its
                    // values are formatted from 0.
                    wlm.WriteStartElement("Part2Totals");

                    wlm.WriteElementString("R1_P2_Item9", c.Formatint(ta[0].ToString()));//suma item 7c
                    wlm.WriteElementString("R1_P2_Item10", c.Formatint(ta[1].ToString()));//suma item 8

                    wlm.WriteEndElement();//fin de Part2Totals



                    A = "Taxpayer";
                    if (!cotrue && estadpers == "1") { A = "Both"; }
                    wlm.WriteElementString("R1_P3_TaxpayerOrSpouse", A);//contribuyebte o conyugue

                    // The second pass over the same entries produces Part 3 and Part 4.
                    for (int uf = 0; uf < datasr1.Length; uf++)//secion de desegregado
                    {
                        if (DSP == datasr1[uf])
                        {
                            RT = 0;
                            if (datasr1[239 + uf] == "CONDUCTO") { RT = 1; }
                            if (datasr1[uf + 280] == "1") { RT = 2; }
                            if (datasr1[239 + uf] == "480f") { RT = 3; }

                            // As in Part 1, "3" takes entries of every owner. The else branch
                            // also covers RT = 0.
                            if (RT == 1) { Formato1 = datasr1[uf + 130]; } else { Formato1 = datasr1[uf + 100]; }
                            if (Formato1 == contribuyentequeletoca || contribuyentequeletoca == "3")
                            {
                                if (RT == 1)
                                { Formato1 = datasr1[uf + 336]; }
                                else { Formato1 = datasr1[uf + 236]; }

                                // Here the ID check is applied to the Part 3 ID at +236/+336, not
                                // the Part 1 ID.
                                if (Formato1.Length > 6)
                                {
                                    wlm.WriteStartElement("CorpOfIndDetail");
                                    A = "Calendar";
                                    //PARTE 3
                                    if (RT == 1) { Formato1 = datasr1[uf + 378]; } else { Formato1 = datasr1[uf + 278]; }
                                    if (Formato1 == "1") { A = "Fiscal"; }
                                    wlm.WriteElementString("R1_P3_YearType", A);//Type of taxable year end#// Report the income on a fiscal or calendar year basis.

                                    // The optional-year flag at +277/+377 is the same field that
                                    // Part 1 reads.
                                    if (RT == 1) { Formato1 = datasr1[uf + 377]; } else { Formato1 = datasr1[uf + 277]; }
                                    if (Formato1 == "1") { A = "Yes"; } else { A = "No"; }
                                    wlm.WriteElementString("R1_P3_OptionalTaxYN", A);//tax Year optional#// Report the income taxed under section 1019.04 first tax year in Puerto Rico.


                                    if (RT == 1) { Formato1 = datasr1[uf + 335]; } else { Formato1 = datasr1[uf + 235]; }
                                    wlm.WriteElementString("R1_P3_Name", Formato1);//Name of corporation or individual#// Name of corporation included in section 1164 or individual included under section 1165.

                                    wlm.WriteElementString("R1_P3_IDType", "FEIN");//ID type#// Type of ID (i.e., FEIN or SSN).

                                    if (RT == 1) { Formato1 = datasr1[uf + 336]; } else { Formato1 = datasr1[uf + 236]; }
                                    wlm.WriteElementString("R1_P3_ID", c.formatsse(Formato1.Replace("-", "")));//FEIN or SSN#// Corporation's FEIN or individual's SSN.

                                    if (RT == 1) { Formato1 = datasr1[uf + 337]; } else { Formato1 = datasr1[uf + 237]; }
                                    wlm.WriteElementString("R1_P3_ControlNo", Formato1);//Control number#// Control number of the income received by the corporation or individual under this section.

                                    if (RT == 1) { Formato1 = datasr1[uf + 338]; } else { Formato1 = datasr1[uf + 238]; }
                                    wlm.WriteElementString("R1_P3_ConfirmationNo", Formato1);//Confirmation Number#// Confirmation Number of the income received by the corporation or individual under this section.

                                    if (RT == 1) { Formato1 = datasr1[uf + 370]; } else { Formato1 = datasr1[uf + 270]; }
                                    wlm.WriteElementString("R1_P3_CorporationGross", c.Formatint(Formato1));//Corporation's gross income#// Income of corporation included according to section 1164/// Individual's gross income#// Income of individual included according to section 1165.

                                    if (RT == 1) { Formato1 = datasr1[uf + 371]; } else { Formato1 = datasr1[uf + 271]; }
                                    wlm.WriteElementString("R1_P3_CorporationVolume", c.Formatint(Formato1));//Corporation's volume of business#// Volume of business of corporation included according to section 1164/// Individual's volume of business#// Volume of business of individual included according to section 1165.

                                    // Item 1 at +239 is the same position that holds the kind
                                    // marker ("CONDUCTO"/"480f") for non-conduit entries.
                                    if (RT == 1) { Formato1 = datasr1[uf + 339]; } else { Formato1 = datasr1[uf + 239]; }
                                    wlm.WriteElementString("R1_P3_Item1", c.Formatint(Formato1));//Gross income allocated or apportioned to Puerto Rico#// Report the gross income allocated or apportioned to Puerto Rico according to section 2.03 or 3.03 of Exhibit I.

                                    if (RT == 1) { Formato1 = datasr1[uf + 340]; } else { Formato1 = datasr1[uf + 240]; }
                                    wlm.WriteElementString("R1_P3_Item2A", c.Formatint(Formato1));//Allocated or apportioned gross income qualified under incentive#// Report the amount of allocated or apportioned gross income qualified under an incentive in accordance with any statute or law in effect on June 30, 2019.

                                    if (RT == 1) { Formato1 = datasr1[uf + 341]; } else { Formato1 = datasr1[uf + 241]; }
                                    wlm.WriteElementString("R1_P3_Item2B", c.Formatint(Formato1));//Qualified banks, credit unions, insurance companies, etc.#// Report the amount of gross income received by qualified PR and V.I.branch of foreign banks; US PR, VI branch of FSB and FCU; PR branch of FIA, FAIA; PR or VI insurance companies, etc.

                                    if (RT == 1) { Formato1 = datasr1[uf + 342]; } else { Formato1 = datasr1[uf + 242]; }
                                    wlm.WriteElementString("R1_P3_Item2C", c.Formatint(Formato1));//Qualified possessions branch corporation#// Report the amount of gross income received by Qualified PR branch of a United States corporation.

                                    // The offsets skip +243/+343. Item 2D follows directly after
                                    // 2C at +244/+344.
                                    if (RT == 1) { Formato1 = datasr1[uf + 344]; } else { Formato1 = datasr1[uf + 244]; }
                                    wlm.WriteElementString("R1_P3_Item2D", c.Formatint(Formato1));//Income from a corporation that is a foreign sales corporation under section 1133#// Report the amount of gross income received by a corporation that is a foreign sales corporation under section 1133. 

                                    if (RT == 1) { Formato1 = datasr1[uf + 345]; } else { Formato1 = datasr1[uf + 245]; }
                                    wlm.WriteElementString("R1_P3_Item2E", c.Formatint(Formato1));//Income received by a catch-up corporation under section 1133#// Report the amount of gross income received by catch-up corporation under section 1133

                                    if (RT == 1) { Formato1 = datasr1[uf + 346]; } else { Formato1 = datasr1[uf + 246]; }
                                    wlm.WriteElementString("R1_P3_Item2F", c.Formatint(Formato1));//Allocated or apportioned gross income that complies with the original 30.0% local content requirements#// Report the amount of allocated or apportioned gross income from Puerto Rico sources in Item 1A that complies with the original 30% local content requirements.



                                    if (RT == 1) { Formato1 = datasr1[uf + 347]; } else { Formato1 = datasr1[uf + 247]; }
                                    wlm.WriteElementString("R1_P3_Item3A", c.Formatint(Formato1));//Allocated or apportioned gross income that complies with the amended 30.0% local content requirements#// Report the amount of allocated or apportioned gross income from Puerto Rico sources in Item 1A that complies with the amended 30% local content requirements.

                                    if (RT == 1) { Formato1 = datasr1[uf + 348]; } else { Formato1 = datasr1[uf + 248]; }
                                    wlm.WriteElementString("R1_P3_Item3B", c.Formatint(Formato1));//Allocated or apportioned gross income pre-existing sales from sustantial content requirement#// Report the amount of allocated or apportioned gross income from Puerto Rico sources in Item 1A that is pre-existing sales that fail the substantial content requirements.

                                    if (RT == 1) { Formato1 = datasr1[uf + 349]; } else { Formato1 = datasr1[uf + 249]; }
                                    wlm.WriteElementString("R1_P3_Item3C", c.Formatint(Formato1));//Allocated or apportioned gross income that complies with the amended 55% local content#// Report the amount of allocated or apportioned gross income from Puerto Rico sources in Item 1A that complies with the amended 55% local content requirements.


                                    if (RT == 1) { Formato1 = datasr1[uf + 350]; } else { Formato1 = datasr1[uf + 250]; }
                                    wlm.WriteElementString("R1_P3_Item3D", c.Formatint(Formato1));//Allocated or apportioned gross income pre-existing sales from sustantial content requirement#// Report the amount of allocated or apportioned gross income from Puerto Rico sources in Item 1A that is pre-existing sales that fail the substantial content requirements.

                                    if (RT == 1) { Formato1 = datasr1[uf + 351]; } else { Formato1 = datasr1[uf + 251]; }
                                    wlm.WriteElementString("R1_P3_Item3E", c.Formatint(Formato1));//Agricultural business#// Report the amount of gross income from agricultural business included in Item 1B.

                                    if (RT == 1) { Formato1 = datasr1[uf + 352]; } else { Formato1 = datasr1[uf + 252]; }
                                    wlm.WriteElementString("R1_P3_Item3F", c.Formatint(Formato1));//Agroindustrial exporters business#// Report the amount of gross income from agroindustrial exporters business included in Item 1B.

                                    if (RT == 1) { Formato1 = datasr1[uf + 353]; } else { Formato1 = datasr1[uf + 253]; }
                                    wlm.WriteElementString("R1_P3_Item3G", c.Formatint(Formato1));//Energy and water usage#// Report the amount of gross income from energy and water saving business included in Item 1B.

                                    if (RT == 1) { Formato1 = datasr1[uf + 354]; } else { Formato1 = datasr1[uf + 254]; }
                                    wlm.WriteElementString("R1_P3_Item3H", c.Formatint(Formato1));//Preexisting business activity#// Report the amount of gross income from preexisting business activity included in Item 1B.

                                    if (RT == 1) { Formato1 = datasr1[uf + 355]; } else { Formato1 = datasr1[uf + 255]; }
                                    wlm.WriteElementString("R1_P3_Item3I", c.Formatint(Formato1));//Film industry development businesses#// Report the amount of gross income from film industry development businesses included in Item 1B.

                                    if (RT == 1) { Formato1 = datasr1[uf + 356]; } else { Formato1 = datasr1[uf + 256]; }
                                    wlm.WriteElementString("R1_P3_Item4", c.Formatint(Formato1));//Intangible property sold or used in PR#// Report the amount of gross income from the sale or use of intangible property (e.g., patents and trademarks) in Puerto Rico to foreign persons.

                                    if (RT == 1) { Formato1 = datasr1[uf + 357]; } else { Formato1 = datasr1[uf + 257]; }
                                    wlm.WriteElementString("R1_P4_Item5A", c.Formatint(Formato1));//All or subtantially all businesses that qualify under incentive reported on item 1A#// Report the total amount of gross income from all or substantially all activities in this Schedule R-1 that qualify under an incentive in accordance with any statute or law in effect on June 30, 2019.

                                    if (RT == 1) { Formato1 = datasr1[uf + 358]; } else { Formato1 = datasr1[uf + 258]; }
                                    wlm.WriteElementString("R1_P4_Item5B", c.Formatint(Formato1));//All or substantially all allocated or apportioned gross income that complies with the current 30.0% local content requirements#// Report the total amount of gross income from all or substantially allocated or apportioned gross income from Puerto Rico sources in Item 1A that complies with the current 30% local content requirements.

                                    if (RT == 1) { Formato1 = datasr1[uf + 359]; } else { Formato1 = datasr1[uf + 259]; }
                                    wlm.WriteElementString("R1_P4_Item5C", c.Formatint(Formato1));//Substantially all pre-existing business from item 1b#// Report the amount of gross income received from a pre-existing trade or business in item 1B.

                                    if (RT == 1) { Formato1 = datasr1[uf + 360]; } else { Formato1 = datasr1[uf + 260]; }
                                    wlm.WriteElementString("R1_P4_Item6A", c.Formatint(Formato1));//All or substantially all gross income received by businesses that qualify under incentive#// Report the total amount gross income due to all or substantially all activities in this Schedule R-1 that qualify under an incentive in accordance with any statute or law in effect on June 30, 2019.

                                    if (RT == 1) { Formato1 = datasr1[uf + 361]; } else { Formato1 = datasr1[uf + 261]; }
                                    wlm.WriteElementString("R1_P4_Item6B", c.Formatint(Formato1));//All or substantially all allocated or apportioned gross income that complies with the amended 55.0% local content requirements#// Report the total amount of gross income from all or substantially all allocated or apportioned gross income from Puerto Rico sources in Item 1A that complies with the amended 55% local content requirements.

                                    if (RT == 1) { Formato1 = datasr1[uf + 362]; } else { Formato1 = datasr1[uf + 262]; }
                                    wlm.WriteElementString("R1_P4_Item6C", c.Formatint(Formato1));//All or substantially all allocated or apportioned gross income from Puerto Rico sources in Item 1A or 1C that complies with the amended 55.0% local content requirements. 

                                    if (RT == 1) { Formato1 = datasr1[uf + 363]; } else { Formato1 = datasr1[uf + 263]; }
                                    wlm.WriteElementString("R1_P4_Item6D", c.Formatint(Formato1));//Entire preexisting business#// Report the amount of gross income received during the taxable year from a pre-existing business.



                                    if (RT == 1) { Formato1 = datasr1[uf + 364]; } else { Formato1 = datasr1[uf + 264]; }
                                    wlm.WriteElementString("R1_P4_Item7", c.Formatint(Formato1));//Net income qualifying under incentive from item 6a#// Report the amount of net income qualifying for an incentive in this Part 4, using only the gross income reported in item 6A.



                                    if (RT == 1) { Formato1 = datasr1[uf + 365]; } else { Formato1 = datasr1[uf + 265]; }
                                    wlm.WriteElementString("R1_P4_Item8", c.Formatint(Formato1));// Total gross income#// Report the total amount of income received by the entity.
                                    wlm.WriteEndElement();//fin del corpofindivdetail
                                }



                                // This block sits outside the ID-length check, so Part 4 totals
                                // include matching entries whose detail was skipped. It reads the
                                // same offsets as Item 7 and Item 8.
                                if (RT == 1)
                                { Formato1 = datasr1[uf + 364]; } else { Formato1 = datasr1[uf + 264]; }
                                ta[2] += c.tranformacadealong(Formato1);

                                if (RT == 1)
                                { Formato1 = datasr1[uf + 365]; } else { Formato1 = datasr1[uf + 265]; }
                                ta[3] += c.tranformacadealong(Formato1);
                            }
                        }
                    }

                    // As with Part 2, Part4Totals is always written, and its values are formatted
                    // from 0 when no entry matched.
                    wlm.WriteStartElement("Part4Totals");

                    wlm.WriteElementString("R1_P4_Item9", c.Formatint(ta[2].ToString()));//suma item 7
                    wlm.WriteElementString("R1_P4_Item10", c.Formatint(ta[3].ToString()));//suma item 8

                    wlm.WriteEndElement();//fin de Part4Totals

                    #endregion

                    //cerrando
                    wlm.WriteEndElement();
                }
                // This branch is the spouse version. It keeps the same entry scan and offsets but
                // uses R1Sps_ element names, its own totals array, and a fresh RT for each entry.
                if (contribuyentequeletoca == "2")
                {
                    // lts mirrors ta: slots 0 and 1 hold the Part 2 totals, and slots 2 and 3 hold
                    // the Part 4 totals.
                    long[] lts = new long[10];
                    wlm.WriteStartElement("ScheduleR1Spouse");
                    string Formato1 = "";
                    // The "Both" assignment is overwritten immediately, so the header is always
                    // "Spouse".
                    string A = "Both";
                    A = "Spouse";
                    wlm.WriteElementString("R1Sps_TaxpayerOrSpouse", A);//contribuyebte o conyugue
                    #region Schedule r1 spouse

                    for (int uf = 0; uf < datasr1.Length; uf++)//secion de desegregado
                    {
                        if (DSP == datasr1[uf])
                        {
                            // RT is declared inside the loop here, so it starts at 0 for every
                            // entry.
                            int RT = 0;
                            if (datasr1[239 + uf] == "CONDUCTO") { RT = 1; }
                            if (datasr1[uf + 280] == "1") { RT = 2; }
                            if (datasr1[239 + uf] == "480f") { RT = 3; }

                            // Only entries whose owner field is exactly "2" reach the detail
                            // below.
                            if (RT == 1) { Formato1 = datasr1[uf + 130]; } else { Formato1 = datasr1[uf + 100]; }
                            if (Formato1 == contribuyentequeletoca)
                            {
                                if (RT == 1)
                                { Formato1 = datasr1[uf + 302]; } else { Formato1 = datasr1[uf + 202]; }

                                if (Formato1.Length > 6)
                                {

                                    wlm.WriteStartElement("PartnershipDetail");
                                    // The form type comes from the kind, as in the taxpayer
                                    // branch: "EC" for conduit, "F" for 480f, "K1" otherwise.
                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 376]; } else { Formato1 = datasr1[uf + 276]; }

                                    if (RT == 1) { A = "EC"; }
                                    if (RT == 2 || RT == 0) { A = "K1"; }
                                    if (RT == 3) { A = "F"; }
                                    wlm.WriteElementString("R1Sps_P1_FormType", A);//tipo de formato
                                    A = "Calendar";
                                    //PARTE 1

                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 376]; } else { Formato1 = datasr1[uf + 276]; }
                                    if (Formato1 == "1") { A = "Fiscal"; }
                                    wlm.WriteElementString("R1Sps_P1_YearType", A);//tipo de ano

                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 377]; } else { Formato1 = datasr1[uf + 277]; }
                                    if (Formato1 == "1") { A = "Yes"; } else { A = "No"; }
                                    wlm.WriteElementString("R1Sps_P1_OptionalTaxYN", A);//tipo de reportaex opcional

                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 385]; } else { Formato1 = datasr1[uf + 285]; }
                                    if (Formato1 == "1") { A = "Yes"; } else { A = "No"; }
                                    wlm.WriteElementString("R1Sps_P1_SalesYN", A);//si la reporto ventas o no


                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 301]; } else { Formato1 = datasr1[uf + 201]; }
                                    wlm.WriteElementString("R1Sps_P1_Name", Formato1);//nombre

                                    wlm.WriteElementString("R1Sps_P1_IDType", "FEIN");//tipo de id o fein


                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 302]; } else { Formato1 = datasr1[uf + 202]; }
                                    wlm.WriteElementString("R1Sps_P1_ID", c.formatsse(Formato1.Replace("-", "")));//tipo de id o fein

                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 303]; } else { Formato1 = datasr1[uf + 203]; }
                                    // The control number is written as a raw string, as in the
                                    // taxpayer branch.
                                    wlm.WriteElementString("R1Sps_P1_ControlNo", Formato1);//numero de control



                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 304]; } else { Formato1 = datasr1[uf + 204]; }
                                    wlm.WriteElementString("R1Sps_P1_ConfirmationNo", Formato1);//confirmation



                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 381]; } else { Formato1 = datasr1[uf + 281]; }
                                    wlm.WriteElementString("R1Sps_P1_ProvisionPartnershipGross", c.Formatint(Formato1));//proveedor de cspren



                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 382]; } else { Formato1 = datasr1[uf + 282]; }
                                    wlm.WriteElementString("R1Sps_P1_ProvisionPassThroughGross", c.Formatint(Formato1));//proveedor de spren



                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 383]; } else { Formato1 = datasr1[uf + 283]; }
                                    wlm.WriteElementString("R1Sps_P1_PartnershipGross", c.Formatint(Formato1));//cspren



                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 384]; } else { Formato1 = datasr1[uf + 284]; }
                                    wlm.WriteElementString("R1Sps_P1_PassThroughGross", c.Formatint(Formato1));//spren



                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 305]; } else { Formato1 = datasr1[uf + 205]; }
                                    wlm.WriteElementString("R1Sps_P1_Item1", c.Formatint(Formato1));//capital propiedad, planta y equipo



                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 306]; } else { Formato1 = datasr1[uf + 206]; }
                                    wlm.WriteElementString("R1Sps_P1_Item2A", c.Formatint(Formato1));//sustancial



                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 307]; } else { Formato1 = datasr1[uf + 207]; }
                                    wlm.WriteElementString("R1Sps_P1_Item2B", c.Formatint(Formato1));//sustancial reevaluado



                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 308]; } else { Formato1 = datasr1[uf + 208]; }
                                    wlm.WriteElementString("R1Sps_P1_Item2C", c.Formatint(Formato1));//otras propiedades



                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 309]; } else { Formato1 = datasr1[uf + 209]; }
                                    wlm.WriteElementString("R1Sps_P1_Item2D", c.Formatint(Formato1));//otras propiedades reevaluadas
                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 310]; } else { Formato1 = datasr1[uf + 210]; }
                                    wlm.WriteElementString("R1Sps_P1_Item2E", c.Formatint(Formato1));//depreciacion



                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 311]; } else { Formato1 = datasr1[uf + 211]; }
                                    wlm.WriteElementString("R1Sps_P1_Item2F", c.Formatint(Formato1));//amortizacion



                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 313]; } else { Formato1 = datasr1[uf + 213]; }
                                    wlm.WriteElementString("R1Sps_P1_Item3A", c.Formatint(Formato1));//agricultura



                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 314]; } else { Formato1 = datasr1[uf + 214]; }
                                    wlm.WriteElementString("R1Sps_P1_Item3B", c.Formatint(Formato1));//bebidas


                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 315]; } else { Formato1 = datasr1[uf + 215]; }
                                    wlm.WriteElementString("R1Sps_P1_Item3C", c.Formatint(Formato1));//comercial


                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 316]; } else { Formato1 = datasr1[uf + 216]; }
                                    wlm.WriteElementString("R1Sps_P1_Item3D", c.Formatint(Formato1));//construccion


                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 317]; } else { Formato1 = datasr1[uf + 217]; }
                                    wlm.WriteElementString("R1Sps_P1_Item3E", c.Formatint(Formato1));//financiera

                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 318]; } else { Formato1 = datasr1[uf + 218]; }
                                    wlm.WriteElementString("R1Sps_P1_Item3F", c.Formatint(Formato1));//industrial manufactura

                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 319]; } else { Formato1 = datasr1[uf + 219]; }
                                    wlm.WriteElementString("R1Sps_P1_Item3G", c.Formatint(Formato1));//alojamiento

                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 320]; } else { Formato1 = datasr1[uf + 220]; }
                                    wlm.WriteElementString("R1Sps_P1_Item3H", c.Formatint(Formato1));//bienes raiz

                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 321]; } else { Formato1 = datasr1[uf + 221]; }
                                    wlm.WriteElementString("R1Sps_P1_Item3I", c.Formatint(Formato1));//transportacion

                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 322]; } else { Formato1 = datasr1[uf + 222]; }
                                    wlm.WriteElementString("R1Sps_P1_Item3J", c.Formatint(Formato1));//otras agrupaciones

                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 323]; } else { Formato1 = datasr1[uf + 223]; }
                                    wlm.WriteElementString("R1Sps_P1_Item4", c.Formatint(Formato1));//Patentes y marcas que sustenta


                                    //PARTE 2


                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 324]; } else { Formato1 = datasr1[uf + 224]; }
                                    wlm.WriteElementString("R1Sps_P2_Item5A", c.Formatint(Formato1));//que cumple 2025


                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 325]; } else { Formato1 = datasr1[uf + 225]; }
                                    wlm.WriteElementString("R1Sps_P2_Item5B", c.Formatint(Formato1));//que cumple 2026


                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 326]; } else { Formato1 = datasr1[uf + 226]; }
                                    wlm.WriteElementString("R1Sps_P2_Item5C", c.Formatint(Formato1));//preexistente sin la enmienda


                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 312]; } else { Formato1 = datasr1[uf + 212]; }
                                    wlm.WriteElementString("R1Sps_P2_Item5D", c.Formatint(Formato1));//preexistente con la enmienda


                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 327]; } else { Formato1 = datasr1[uf + 227]; }
                                    wlm.WriteElementString("R1Sps_P2_Item6A", c.Formatint(Formato1));//benef agricola


                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 328]; } else { Formato1 = datasr1[uf + 228]; }
                                    wlm.WriteElementString("R1Sps_P2_Item6B", c.Formatint(Formato1));//ahorro enegetico


                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 329]; } else { Formato1 = datasr1[uf + 229]; }
                                    wlm.WriteElementString("R1Sps_P2_Item6C", c.Formatint(Formato1));//incentivos sector agricola


                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 330]; } else { Formato1 = datasr1[uf + 230]; }
                                    wlm.WriteElementString("R1Sps_P2_Item6D", c.Formatint(Formato1));//incentivo energetico


                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 331]; } else { Formato1 = datasr1[uf + 231]; }
                                    wlm.WriteElementString("R1Sps_P2_Item7A", c.Formatint(Formato1));//2025


                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 368]; } else { Formato1 = datasr1[uf + 268]; }
                                    wlm.WriteElementString("R1Sps_P2_Item7B", c.Formatint(Formato1));//2026


                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 369]; } else { Formato1 = datasr1[uf + 269]; }
                                    wlm.WriteElementString("R1Sps_P2_Item7C", c.Formatint(Formato1));//2027


                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 332]; } else { Formato1 = datasr1[uf + 232]; }
                                    wlm.WriteElementString("R1Sps_P2_Item8", c.Formatint(Formato1));//ingreso neto cumple con 2025


                                    wlm.WriteEndElement();//fin del partnership detail

                                    // As in the taxpayer branch, the entry adds its Item 7C and
                                    // Item 8 to lts[0] and lts[1] only after its detail has been
                                    // written.
                                    if (RT == 1)
                                    { A = datasr1[uf + 369]; } else { A = datasr1[uf + 269]; }
                                    lts[0] = lts[0] + c.tranformacadealong(A);
                                    if (RT == 1)
                                    { A = datasr1[uf + 332]; } else { A = datasr1[uf + 232]; }
                                    lts[1] = lts[1] + c.tranformacadealong(A);
                                }
                            }

                        }


                    }

                    // The element names Part2Totals and Part4Totals are the same as in the
                    // taxpayer schedule. Only the child items carry the R1Sps_ prefix.
                    wlm.WriteStartElement("Part2Totals");

                    wlm.WriteElementString("R1Sps_P2_Item9", c.Formatint(lts[0].ToString()));//suma item 7c



                    wlm.WriteElementString("R1Sps_P2_Item10", c.Formatint(lts[1].ToString()));//suma item 8




                    wlm.WriteEndElement();//fin de Part2Totals

                    // The Part 3 header is written as the literal "Spouse" with no condition.
                    wlm.WriteElementString("R1Sps_P3_TaxpayerOrSpouse", "Spouse");//contribuyente o conyugue

                    for (int uf = 0; uf < datasr1.Length; uf++)//secion de desegregado
                    {
                        if (DSP == datasr1[uf])
                        {
                            // RT is reset again for the Part 3 pass, so the kind of one entry
                            // never carries over to the next.
                            int RT = 0;
                            if (datasr1[239 + uf] == "CONDUCTO") { RT = 1; }
                            if (datasr1[uf + 280] == "1") { RT = 2; }
                            if (datasr1[239 + uf] == "480f") { RT = 3; }

                            if (RT == 1) { Formato1 = datasr1[uf + 130]; } else { Formato1 = datasr1[uf + 100]; }
                            if (Formato1 == contribuyentequeletoca)
                            {
                                if (RT == 1)
                                { Formato1 = datasr1[uf + 336]; } else { Formato1 = datasr1[uf + 236]; }

                                if (Formato1.Length > 6)
                                {
                                    wlm.WriteStartElement("CorpOfIndDetail");
                                    A = "Calendar";
                                    //PARTE 3
                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 378]; } else { Formato1 = datasr1[uf + 278]; }
                                    if (Formato1 == "1") { A = "Fiscal"; }
                                    wlm.WriteElementString("R1Sps_P3_YearType", A);//tipo de ano

                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 377]; } else { Formato1 = datasr1[uf + 277]; }
                                    if (Formato1 == "1") { A = "Yes"; } else { A = "No"; }
                                    wlm.WriteElementString("R1Sps_P3_OptionalTaxYN", A);//tipo de reportaex opcional


                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 335]; } else { Formato1 = datasr1[uf + 235]; }
                                    wlm.WriteElementString("R1Sps_P3_Name", Formato1);//NOMBRE


                                    wlm.WriteElementString("R1Sps_P3_IDType", "FEIN");//tipo de id o fein

                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 336]; } else { Formato1 = datasr1[uf + 236]; }//numero de id
                                    wlm.WriteElementString("R1Sps_P3_ID", c.formatsse(Formato1.Replace("-", "")));//id

                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 337]; } else { Formato1 = datasr1[uf + 237]; }
                                    wlm.WriteElementString("R1Sps_P3_ControlNo", Formato1);//control numberb

                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 338]; } else { Formato1 = datasr1[uf + 238]; }
                                    wlm.WriteElementString("R1Sps_P3_ConfirmationNo", Formato1);//confirmation

                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 370]; } else { Formato1 = datasr1[uf + 270]; }
                                    wlm.WriteElementString("R1Sps_P3_CorporationGross", c.Formatint(Formato1));//corporationgross

                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 371]; } else { Formato1 = datasr1[uf + 271]; }
                                    wlm.WriteElementString("R1Sps_P3_CorporationVolume", c.Formatint(Formato1));//corporationvolum

                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 339]; } else { Formato1 = datasr1[uf + 239]; }
                                    wlm.WriteElementString("R1Sps_P3_Item1", c.Formatint(Formato1));//gross income

                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 340]; } else { Formato1 = datasr1[uf + 240]; }
                                    wlm.WriteElementString("R1Sps_P3_Item2A", c.Formatint(Formato1));//allocated or apportioned gross

                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 341]; } else { Formato1 = datasr1[uf + 241]; }
                                    wlm.WriteElementString("R1Sps_P3_Item2B", c.Formatint(Formato1));//qualify under incentive

                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 342]; } else { Formato1 = datasr1[uf + 242]; }
                                    wlm.WriteElementString("R1Sps_P3_Item2C", c.Formatint(Formato1));//qualified branches

                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 344]; } else { Formato1 = datasr1[uf + 244]; }
                                    wlm.WriteElementString("R1Sps_P3_Item2D", c.Formatint(Formato1));//qualified fsc

                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 345]; } else { Formato1 = datasr1[uf + 245]; }
                                    wlm.WriteElementString("R1Sps_P3_Item2E", c.Formatint(Formato1));//qualified catch

                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 346]; } else { Formato1 = datasr1[uf + 246]; }
                                    wlm.WriteElementString("R1Sps_P3_Item2F", c.Formatint(Formato1));//allocated 30 local content



                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 347]; } else { Formato1 = datasr1[uf + 247]; }
                                    wlm.WriteElementString("R1Sps_P3_Item3A", c.Formatint(Formato1));//allocated 30 local content current



                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 348]; } else { Formato1 = datasr1[uf + 248]; }
                                    wlm.WriteElementString("R1Sps_P3_Item3B", c.Formatint(Formato1));//allocated pre-existing preamendment



                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 349]; } else { Formato1 = datasr1[uf + 249]; }
                                    wlm.WriteElementString("R1Sps_P3_Item3C", c.Formatint(Formato1));//current content



                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 350]; } else { Formato1 = datasr1[uf + 250]; }
                                    wlm.WriteElementString("R1Sps_P3_Item3D", c.Formatint(Formato1));//allocated 55 content preamendment



                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 351]; } else { Formato1 = datasr1[uf + 251]; }
                                    wlm.WriteElementString("R1Sps_P3_Item3E", c.Formatint(Formato1));//agriculture



                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 352]; } else { Formato1 = datasr1[uf + 252]; }
                                    wlm.WriteElementString("R1Sps_P3_Item3F", c.Formatint(Formato1));//ag-ex



                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 353]; } else { Formato1 = datasr1[uf + 253]; }
                                    wlm.WriteElementString("R1Sps_P3_Item3G", c.Formatint(Formato1));//enegy usage



                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 354]; } else { Formato1 = datasr1[uf + 254]; }
                                    wlm.WriteElementString("R1Sps_P3_Item3H", c.Formatint(Formato1));//preexisting business

                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 355]; } else { Formato1 = datasr1[uf + 255]; }

                                    wlm.WriteElementString("R1Sps_P3_Item3I", c.Formatint(Formato1));//filn

                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 356]; } else { Formato1 = datasr1[uf + 256]; }
                                    wlm.WriteElementString("R1Sps_P3_Item4", c.Formatint(Formato1));//parent trad mark

                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 357]; } else { Formato1 = datasr1[uf + 257]; }
                                    wlm.WriteElementString("R1Sps_P4_Item5A", c.Formatint(Formato1));//parent trad mark all or subtantaile



                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 358]; } else { Formato1 = datasr1[uf + 258]; }
                                    wlm.WriteElementString("R1Sps_P4_Item5B", c.Formatint(Formato1));



                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 359]; } else { Formato1 = datasr1[uf + 259]; }
                                    wlm.WriteElementString("R1Sps_P4_Item5C", c.Formatint(Formato1));//substantially all pre-existing businesj



                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 360]; } else { Formato1 = datasr1[uf + 260]; }
                                    wlm.WriteElementString("R1Sps_P4_Item6A", c.Formatint(Formato1));//parent trad mark qualify incentive



                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 361]; } else { Formato1 = datasr1[uf + 261]; }
                                    wlm.WriteElementString("R1Sps_P4_Item6B", c.Formatint(Formato1));



                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 362]; } else { Formato1 = datasr1[uf + 262]; }
                                    wlm.WriteElementString("R1Sps_P4_Item6C", c.Formatint(Formato1));//entire



                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 363]; } else { Formato1 = datasr1[uf + 263]; }
                                    wlm.WriteElementString("R1Sps_P4_Item6D", c.Formatint(Formato1));//pre existing businesss



                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 364]; } else { Formato1 = datasr1[uf + 264]; }
                                    wlm.WriteElementString("R1Sps_P4_Item7", c.Formatint(Formato1));



                                    if (RT == 1)
                                    { Formato1 = datasr1[uf + 365]; } else { Formato1 = datasr1[uf + 265]; }
                                    wlm.WriteElementString("R1Sps_P4_Item8", c.Formatint(Formato1));//gross income
                                    wlm.WriteEndElement();//fin del corpofindivdetail
                                }

                                // These additions run even when the ID check above skipped the
                                // detail. Part 4 totals therefore count every entry that matched
                                // the owner.
                                if (RT == 1)
                                { Formato1 = datasr1[uf + 364]; } else { Formato1 = datasr1[uf + 264]; }
                                lts[2] = lts[2] + c.tranformacadealong(Formato1);
                                if (RT == 1)
                                { Formato1 = datasr1[uf + 365]; } else { Formato1 = datasr1[uf + 265]; }
                                lts[3] = lts[3] + c.tranformacadealong(Formato1);
                            }
                        }
                    }

                    // This block is always written, and each value is the formatted sum, or 0 when
                    // no entry matched.
                    wlm.WriteStartElement("Part4Totals");

                    wlm.WriteElementString("R1Sps_P4_Item9", c.Formatint(lts[2].ToString()));//suma item 7

                    wlm.WriteElementString("R1Sps_P4_Item10", c.Formatint(lts[3].ToString()));//suma item 8

                    wlm.WriteEndElement();//fin de Part4Totals

                    #endregion

                    //cerrando
                    wlm.WriteEndElement();
                }

            }
            catch (Exception) { c.trampa("HUBO UN ERROR AL GENERAR EL DOCUMENTO DE RADICACION ELECTRONICA. \n\t FAVOR REVISITAR LAS DIFERENTES PAGINAS DE SU PLANILLA O BORRAR\n\t LA MISMA Y VOLVERLA A CREAR."); throw; }
        }
    }
}
