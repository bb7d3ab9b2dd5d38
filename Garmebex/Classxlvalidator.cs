/*
 * Checks an XML file against an XSD schema loaded from a relative file path. validarXlm sets up a
 * validating reader and reads the document to the end, while the static handler collects
 * error-severity messages into a shared string. A non-empty string afterward becomes ErrorMessage
 * and the result is false. Exceptions show a message box and also return false.
 */
using System;
using System.Xml.Schema;
using System.Windows.Forms;
using System.Xml;




namespace Garmebex
{
    public class Classxlvalidator
    {

        int tipoplanilla;
        bool prueva = false;

         string servidor = "";
        automlib.Classfechas1 fc = new automlib.Classfechas1();
        automlib.Cautom c = new automlib.Cautom();
        string cantidadaReintNeto = "", verciongratis = "Yes";
        string tsoftwareidm = "", tformversion = "", tsoftwareversion = "";

        public int TipoPlanilla { get => tipoplanilla; set => tipoplanilla = value; }
        public string Servidor { get => servidor; set => servidor = value; }
        public string CantidadaReintNeto { get => cantidadaReintNeto; set => cantidadaReintNeto = value; }
        public string Verciongratis { get => verciongratis; set => verciongratis = value; }

        public string TSoftwareIdm { get => tsoftwareidm; set => tsoftwareidm = value; }
        public string TFormVersion { get => tformversion; set => tformversion = value; }
        public string TSoftwareVersion { get => tsoftwareversion; set => tsoftwareversion = value; }
        public bool Prueva { get => prueva; set => prueva = value; }
        /// <summary>
        /// Static, so every instance shares it; validarXlm clears it before each run.
        /// </summary>
        static string listaqerrores = "";
        public string ErrorMessage = "";

        int ErrorsCount;
        string urlpath = "RTN.IITPRM.xsd";

        /// <summary>
        /// Not wired to the reader settings; validarXlm uses ErroresValidationEventHandler
        /// instead.
        /// </summary>
        public void ValidationHandler(object sender, ValidationEventArgs args)
        {
            ErrorsCount++;
            // Appends to the earlier text, so the box on the next line shows every message so far,
            // each tagged with the running count.
            ErrorMessage+=(args.Message + " Cantidad erores" +ErrorsCount.ToString() + "\r\n");
            MessageBox.Show(ErrorMessage);
        }
        public Classxlvalidator()
        {
        }


        /// <summary>
        /// strXMLDoc is a path or URI passed to XmlReader.Create, not XML text.
        /// </summary>
        public bool validarXlm(string strXMLDoc)
        {
            try
            {
                Boolean valido = true;
           


                XmlReaderSettings settings = new XmlReaderSettings();
                 ErrorMessage = "";
                 listaqerrores = "";
                 settings.Schemas.Add("http://suri.hacienda.pr.gov.IITPRM2021.schema", urlpath);

              
                // Warnings are raised too, but ErroresValidationEventHandler keeps only errors.
                settings.ValidationFlags = System.Xml.Schema.XmlSchemaValidationFlags.ReportValidationWarnings;
                settings.ValidationType = ValidationType.Schema;
                // With a handler attached, schema errors reach it instead of throwing, so reading
                // continues past them.
                settings.ValidationEventHandler += new ValidationEventHandler(ErroresValidationEventHandler);

                // The empty loop only pulls every node so the whole document gets validated; badly
                // formed XML throws and lands in the catch.
                using (XmlReader reader = XmlReader.Create(strXMLDoc, settings))
                    while (reader.Read()) ;
               

                if (listaqerrores != "")
                {
                    ErrorMessage = listaqerrores;
                    valido = false;
                }



                return valido;
            }
            catch (Exception e)
            {
                MessageBox.Show("XML validation failed.\r\nError Message: " + e.Message);
                return false;
            }


        }

        private static void ErroresValidationEventHandler(object sender, System.Xml.Schema.ValidationEventArgs e)
        {
            if (e.Severity == XmlSeverityType.Error)
            {
                listaqerrores += "ERROR: " + e.Message + " " + e.Exception.LineNumber.ToString() + "\n";
            }
        }


    }
}
