/*
 * Logs in to the MeF service with a transmitter ETIN and application system ID, builds a
 * one-return submission container, sends it and then reads back the receipts. The outcome goes
 * into the public respuesta field, which is overwritten at each stage: first the login status,
 * then the message IDs, then the receipt text. The static etin, appSysId and context are shared by
 * all instances and replaced on every call.
 */
using System;
using System.Windows.Forms;
namespace tormetra
{
    /// <summary>
    /// This is the main class of the sample.
    /// </summary>
    public class ClassEnvioFed
    {     
        /// <summary>
        /// Static, so all instances share these; each EnvioFed call overwrites them with its
        /// arguments.
        /// </summary>
        private static string etin;
        private static string appSysId;

        /// <summary>
        /// Built when the class loads, then replaced in EnvioFed by a context that carries the
        /// caller's credentials and test type T.
        /// </summary>
        static MeF.Client.ServiceContext context = new MeF.Client.ServiceContext();

        /// <summary>
        /// Read this after EnvioFed returns; it holds only the last stage reached.
        /// </summary>
        public string respuesta = "";

        /// <summary>
        /// Constructor
        /// </summary>
        public ClassEnvioFed()
        {
        }

        public void EnvioFed(string archibocreado, string etini, string appSysIdi)
        {
            try
            { 
            string eventactual = "";
            etin = etini;
            appSysId = appSysIdi;

            //Create a service context
            context = new MeF.Client.ServiceContext(new MeF.Client.ClientInfo(etin,appSysId, WCFClient.TestCdType.T));
                   
            //Invokes MSI Login Service to authenticate the service context
            MeF.Client.Services.MSIServices.LoginClient loginClient = new MeF.Client.Services.MSIServices.LoginClient();
            // The logged-in context is passed to the send client below, so login must come before
            // sending.
            MeF.Client.Services.MSIServices.LoginResult loginResult = loginClient.Invoke(context);

            respuesta = loginResult.StatusTxt;
            //Submission
            MeF.Client.Services.InputComposition.SubmissionManifest manifest=new MeF.Client.Services.InputComposition.SubmissionManifest("filenamewithextension", "xmlstringdata");
            MeF.Client.Services.InputComposition.SubmissionXml xml = new MeF.Client.Services.InputComposition.SubmissionXml("archivoaenviarconpath");
            MeF.Client.Services.InputComposition.SubmissionBuilder builder = new MeF.Client.Services.InputComposition.SubmissionBuilder();
            System.Collections.Generic.List<MeF.Client.Services.InputComposition.BinaryAttachment> binaryattachment = new System.Collections.Generic.List<MeF.Client.Services.InputComposition.BinaryAttachment>();
            MeF.Client.Services.InputComposition.BinaryAttachment binaryattach = new MeF.Client.Services.InputComposition.BinaryAttachment("archiboaincluir.zip");
            binaryattachment.Add(binaryattach);
            // The manifest, the return XML and the one zip attachment go into a single archive,
            // which is then put in a list because the container takes a list of archives.
            MeF.Client.Services.InputComposition.IRSSubmissionArchive submissionarchive = builder.CreateIRSSubmissionArchive("sumitid", manifest, xml, binaryattachment, "acrhivelocation");
            System.Collections.Generic.List<MeF.Client.Services.InputComposition.SubmissionArchive> sublist = new System.Collections.Generic.List<MeF.Client.Services.InputComposition.SubmissionArchive>();
            sublist.Add(submissionarchive);
            MeF.Client.Services.TransmitterServices.SubmissionContainer submissionc = builder.CreateSubmissionContainer(sublist, "locacion");
            //CRear el cliente de envío a MEF
            MeF.Client.Services.TransmitterServices.SendSubmissionsClient sendClient = new MeF.Client.Services.TransmitterServices.SendSubmissionsClient("ResponseExtractFolder");
            MeF.Client.Services.TransmitterServices.SendSubmissionsResult sendResult = sendClient.Invoke(context, submissionc);
            //Respuesta con el ID de la transacción
            respuesta = sendResult.MessageID + "  " + sendResult.RelatesTo;

            //Extrae el Acknowledge
            MeF.Client.EfileAttachments.SubmissionReceiptList list = sendResult.GetSubmissionReceiptList();
            System.Collections.Generic.List<MeF.Client.EfileAttachments.SubmissionReceiptGrp> sublistr  = list.SubmissionReceiptGrp;
            // Each pass overwrites eventactual, so only the last receipt remains. For receipts A
            // and B, it ends as B's ID followed by its timestamp, with no separator. With no
            // receipts it stays "".
            for (int i = 0; i < sublistr.Count; i++)
            {
                //Registro de respuesta.
                eventactual = sublistr[i].SubmissionId + sublistr[i].SubmissionReceivedTs.ToString();

            }

            // This replaces the message IDs stored after sending.
            respuesta = eventactual;
            MessageBox.Show(respuesta);
            
            }
            catch (Exception ex)
            {
             // Any failure, from login, archive building or sending, ends up here. respuesta
             // takes its message, so no earlier status is left there.
             respuesta = ex.Message;
             // The dialog blocks until the user closes it.
             MessageBox.Show(ex.Message);
            }
        }
    }
}
