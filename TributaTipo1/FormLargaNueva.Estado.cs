/*
 * Holds the shared state of the return form. The constructor only builds the designer controls,
 * and every other member is an instance field that the partial files read and write between calls.
 * The opener fills the public context fields, the helper objects convert text and store data, and
 * the flags steer closing and calculation. guarda serializes many of these values into fixed slots
 * of a 500-entry string array, writing booleans as "1" or "0" and numbers as their ToString text.
 * Any value guarda does not write is lost when the form instance goes away.
 */
using automlib;

namespace TributaTipo1
{
    /// <summary>
    /// The return's state: the context its opener sets, the helpers, the workflow flags, the values
    /// kept in the main record and the values copied from the schedules. Strings start as "" because
    /// the code tests them with == "" and != "" (the status, and the values carga fills only while
    /// still empty).
    /// </summary>
    public partial class FormLargaNueva
    {
        public FormLargaNueva()
        {
            // Field initializers run before this constructor body, so c, fc and dt already exist
            // when the controls are created.
            InitializeComponent();
        }

        #region contexto que fija quien abre la planilla
        /// <summary>The client header; Load reads it from the Intro record while it is shorter than 101 entries.</summary>
        public string[] Heading = new string[0];
        public string Clientid = "";
        public string Servidor = "";
        public string Ano = "2021";
        /// <summary>
        /// guarda decides whether to write to disk from efas.EfileConfirmado, not from this field.
        /// </summary>
        public int EfileConfirmado = 0;
        /// <summary>
        /// While false, the first close attempt runs anejoOautomatico and cancels the close.
        /// </summary>
        public bool UsarCO = false;
        /// <summary>
        /// When true, the closing handler skips the wait dialog, and juiciofinal does not show
        /// messages 4 and 10.
        /// </summary>
        public bool SOysilente = false;
        public bool SinAnejosFalso = false;
        public string Vercionedicion = "";
        /// <summary>Set by the opener; carga() runs on Load only when it equals toauto.</summary>
        public double VR { get; set; }
        public bool datasalidasyactivado = false;
        public bool Registradotrue = false;
        public string autoris = "";
        /// <summary>The same value as estadopersonalfinalano ("1", "2", "3" or "").</summary>
        public string Estadopersonalfinalano { get { return estadopersonalfinalano; } set { estadopersonalfinalano = value; } }
        /// <summary>
        /// guarda copies this field to efas.Estadoprso, while juiciofinal reads it through the
        /// property to test for "2".
        /// </summary>
        public string estadopersonalfinalano = "";
        // The names used in some files for the client id and the header.
        string clien { get { return Clientid; } }
        /// <summary>
        /// Both aliases read through to the current fields, so a later reassignment by the opener
        /// is seen here.
        /// </summary>
        string[] heding { get { return Heading; } }
        #endregion

        #region herramientas
        /// <summary>
        /// c turns text into long with tranformacadealong, reports errors with trampa, and writes
        /// each saved array with GuardadatabinI.
        /// </summary>
        automlib.Cautom c = new automlib.Cautom();
        /// <summary>The name FormLargaNueva.AnejosOPRDHF.cs uses for c.</summary>
        automlib.Cautom herramientas { get { return c; } }
        automlib.Classfechas1 fc = new automlib.Classfechas1();
        /// <summary>
        /// dt supplies the key suffixes FLargaN and FLargaco that guarda appends to the client id.
        /// </summary>
        automlib.Clasedata dt = new automlib.Clasedata();
        /// <summary>
        /// efas has no initializer, so it is null until assigned. guarda reads efas.EfileConfirmado
        /// first, and a null here would send guarda straight to its catch with nothing saved.
        /// </summary>
        Efiledataextra efas;
        /// <summary>The routing-number check on leaving textBox83.</summary>
        ClassRutaBancaria rutaBancaria = new ClassRutaBancaria();
        #endregion

        #region banderas del proceso
        /// <summary>
        /// All of these start false with each new form instance. FormLargaNueva_FormClosing reads
        /// rononeceO and Flagdecreditotrabajo.
        /// </summary>
        bool decarga, terminodecargar, rononeceO, Flagdecreditotrabajo, l1099sola, anejx;
        /// <summary>
        /// guarda saves hay480a and hay480b in slots 184 and 185 and inf487creoHAnual in slot 240,
        /// each as "1" or "0".
        /// </summary>
        public bool UsarX, nesesitaf, nesesitaDDDD, nesesitaAnejoF1, hay480a, hay480b, inf487creoHAnual;
        bool UsaFInicioa, UsaFIniciob;
        bool PENSIONESconyug, PENSIONEScontry, PENSIONESFEDconyug, PENSIONESFEDicontry;
        bool contribquierecoX, conyuquierecoX;
        /// <summary>
        /// Saved in slots 160 to 165 in the order L, LC, K, KC, M, MC.
        /// </summary>
        bool permiteNeteoPrimeros3AnosL, permiteNeteoPrimeros3AnosLC, permiteNeteoPrimeros3AnosK, permiteNeteoPrimeros3AnosKC, permiteNeteoPrimeros3AnosM, permiteNeteoPrimeros3AnosMC;
        /// <summary>
        /// These go to slots 210 to 214 in declaration order. The y-suffixed set on the next line
        /// fills 215 to 219 in the same order.
        /// </summary>
        bool usar135joben40w2, usar135joben40wK, usar135joben40wL, usar135joben40wM, usar135joben40wN;
        bool usar135joben40w2y, usar135joben40wKy, usar135joben40wLy, usar135joben40wMy, usar135joben40wNy;
        bool VentaActivosporK, VentaActivosporL, VentaActivosporM, VentaActivosporN, VentaActivosporJ;
        #endregion

        #region valores guardados en el registro principal
        /// <summary>
        /// guarda writes these, in declaration order, to slots 175, 176, 179, 180 and 181.
        /// </summary>
        string AnejoNcomoprincipalUnosyIRA = "", ingresonetodelA2 = "", DeducioneskAmbos = "", DeducionesLAmbos = "", DeducionesMAmbos = "";
        public string variabledebp3apararestab = "", contribucionTparaCO = "", creditoscontrybdeCO = "";
        public string AportacionesSistemasgubernamentalesPensionesORretiro7 = "", AportacionesSistemasgubernamentalesPensionesORretiro7C = "";
        /// <summary>
        /// Slots 200 to 207 hold k, kT, N, NT, M, MT, L and LT in that order, and slots 238 and 239
        /// hold J and JT.
        /// </summary>
        string Deducionesk = "", DeducioneskT = "", DeducionesN = "", DeducionesNT = "", DeducionesM = "", DeducionesMT = "", DeducionesL = "", DeducionesLT = "", DeducionesJ = "", DeducionesJT = "";
        string IngresoexentoJobenesfedco = "";
        /// <summary>
        /// Copied unchanged into slots 360 to 364.
        /// </summary>
        string ELbuferDElB2 = "", ELbuferDElB3 = "", ELbuferDElB4 = "", ELbuferDElB41 = "", ELbuferDElB5 = "";
        string OtrosIngresosCtCo = "", OtrosIngresosCtCoCony = "";
        public long ingrescreditopensionadosInform, ingrescreditopensionadosInformconyu;
        /// <summary>
        /// Saved as decimal text in slots 198 and 199, so a zero is stored as "0", not as an empty
        /// string.
        /// </summary>
        int Tubonegocio, TubonegocioConyu;
        /// <summary>
        /// guarda stores Ley135_2014500Contry in slot 312 and dendientes in slot 315.
        /// </summary>
        long Ley135_2014500Contry, dendientes;
        /// <summary>
        /// These start null. guarda saves each work-credit buffer only after it has been built.
        /// </summary>
        string[] daley142017, singresosconyuParacredit, singresoscontryparaTrabajo;
        #endregion

        #region valores que traen los anejos
        string IEDesempleo = "", IEDesempleoConyu = "", IErembolsosnegocioscontry = "", IErembolsosnegociosconyu = "";
        long DistribC, DistribD, DistribE;
        string Cantydaexentap2l8 = "", Cantydaexentap2l8Conyuge = "";
        string GananciaIndustriaoNegocioCtCo = "", GananciaIndustriaoNegocioCtConyCo = "";
        long ingresosCOaverificarparacreditotrabajo, ingresosCOaverificarparacreditotrabajoCony;
        long sueldoscomisionesypropinas, sueldoscomisionesypropinasConyu, sueldosgobiernofederal, sueldosgobiernofederalConyu;
        string IngresoSalariosConyuge = "";
        long IngresoSalariosConyugeFED;
        double IngresoPensionfed, IngresoPensionfedy;
        // Filled by the W-2 step and passed to schedule A.
        string w2decontrybuyente = "", w2deconyuge = "", totalGastosRembolsados = "", totalGastosRembolsadosconyu = "";
        string AportacionesSistemasgubernamentalesPensionesORretiro = "";
        string DeducionesTotalCO = "", DeducionesTotalCOyuge = "";
        #endregion

        #region campos de las propiedades declaradas
        long _anualparaIcreditotrabajo7AnejoHc, _anualparaIcreditotrabajo7AnejoHcy;
        bool _DesconjelaranejoBPorEmienda, _apagarredonlyencomprobantes, _Medicoa142017Cont, _Medicoa142017Yuge, _AbiertoInicio, _cualificaElanejoT;
        bool autocl = true;
        int _Cantidadmenoresde17Nde, _Cantidadmenoresde17NdeCompartido, _Cantidaddependientenocompatido, _CantidaddedependienteCompartido;
        string _limiteHypotecIEsinH = "", _CanIEparachekearajustegradualtotexensionbContry = "", _CanIEparachekearajustegradualtotexensionbConyu = "", _totalcontribbasicaaltIEcontry = "", _totalcontribbasicaaltIEconyu = "", _totalIEparte3Alinea1IE = "", _totalIEparte3Alinea1IEContry = "", _totalIEparte3Alinea1IEConyu = "";
        long _IEingresospensionadosbajos, _IEingresospensionadosbajos2, _IEingresospensionadosbajos3, _totalIESSA1099, _totalIESSA1099C;
        double _extrade40porjobenesleyW2, _extrade40porjobenesleyW2C;
        long _extrade40porjobenesleyK, _extrade40porjobenesleyL, _extrade40porjobenesleyM, _extrade40porjobenesleyN, _extrade40porjobenesleyKC, _extrade40porjobenesleyLC, _extrade40porjobenesleyMC, _extrade40porjobenesleyNC, _extrade40porjobenesleyJ, _extrade40porjobenesleyJC;
        long _ingresosumarrcreditotrab, _ingresosumarrcreditotrabc, _ingresosumarrcreditotrabsinrebolsos, _ingresosumarrcreditotrabsinrebolsosc, _ingresodenegosiosyexentosparacredtrab, _ingresodenegosiosyexentosparacredtrabc;
        long _calculadoralineaporcientodescuento, _calculadoralineaporcientodescuentoC, _COContribucretenidosal;
        string _CoIngresoBrutoajust = "", _CoIngresoBrutoajustConyu = "", _ContriDeterminadaInd = "", _ContriDeterminadaIndconyu = "", pensiones = "";
        long _Ingresopension, _IngresopensuionYu;
        string _ingresoCOparaAnejoX = "", _ingresoCOparaAnejoXyuge = "";
        long _PensionesExentasIE, _PensionesExentasIECony, _ingreexejobenes, _ingreexejobenesc;
        #endregion
    }
}
