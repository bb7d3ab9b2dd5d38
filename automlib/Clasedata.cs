namespace automlib
{
    /// <summary>
    /// Record names and shared values. A record is stored under client id + one of these names;
    /// the names are distinct and safe inside a file name. DSP marks the start of each entry in a
    /// multi-entry record.
    /// </summary>
    public class Clasedata
    {
        public string DSP = "separador";
        public string Ano = "2021";
        public string PTIN = "";

        public string SetupyConfig = "SetupyConfig";
        public string Intro = "Intro";
        public string W2data = "W2data";
        public string Forma1040 = "Forma1040";
        public string Forma1040cb = "Forma1040cb";
        public string Forma10402 = "Forma10402";
        public string Forma10402C = "Forma10402C";
        public string Forma10403 = "Forma10403";
        public string Forma10403C = "Forma10403C";
        public string Forma10404 = "Forma10404";
        public string Forma10404C = "Forma10404C";
        public string Forma1040v = "Forma1040v";
        public string Forma1040DP = "Forma1040DP";
        public string Forma8867 = "Forma8867";
        public string FLargaN = "FLargaN";
        public string FLargaco = "FLargaco";
        public string AnejoEmendada = "AnejoEmendada";
        public string AnejoE = "AnejoE";
        public string AnejoE1 = "AnejoE1";
        public string AnejoJ = "AnejoJ";
        public string AnejoK = "AnejoK";
        public string AnejoL = "AnejoL";
        public string AnejoM = "AnejoM";
        public string AnejoN = "AnejoN";
        public string AnejDETA4 = "AnejDETA4";
        public string AnejDETA25 = "AnejDETA25";
        public string AnejDETA29 = "AnejDETA29";
        /// <summary>Schedule H's pension entries (anejoH), in the layout Garmebex's AnejoH writer reads.</summary>
        public string AnejoHdatos = "AnejoHdatos";
        /// <summary>Schedule R's entries (AnejoR2020), in the layout Garmebex's anejoR1 writer reads.</summary>
        public string AnejoR1datos = "AnejoR1datos";
    }
}
