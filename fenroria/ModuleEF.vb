Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.VBMath
Imports vb = Microsoft.VisualBasic
Imports System.IO
Imports fenroria.selvalin

''' <summary>
''' Holds process-wide state for an electronic filing client and turns numeric result codes from the
''' filing web service into text for the user. Every caller shares the module fields: two parallel
''' sets of generated service proxy objects, configuration and identity strings, helper objects,
''' schedule flags, three arrays of 153 strings, and the four mensage fields. codigoerr1 and
''' codigoerrEN each take a code as text, parse it with Val, and write a heading, a message and a
''' label into mensage1, mensage2 and mensage3, while mensage4 reports success. A caller must run
''' one of them and read the fields before the next call to either sub, because each call overwrites
''' what the previous one wrote. A failure inside either sub is shown in a modal dialog and passed
''' to cc.trampa instead of being rethrown.
''' </summary>
Module ModuleEF


    ''' <summary>
    ''' Two parallel sets of service objects are declared here. The fields ending in T use the
    ''' WebReferenceTest proxy types, and the fields below use the pr.gobierno.hacienda.hws proxy
    ''' types. These are separate generated types, so an object from one set cannot be passed to a
    ''' call on the other. All of them are created when the module is first touched, and an
    ''' exception thrown by any of these constructors surfaces as a TypeInitializationException on
    ''' first access to any member of this module.
    ''' </summary>
    Friend WithEvents WSProcessTransactionT As New WebReferenceTest.EtieServices
    ''' <summary>
    ''' SecurityT, ObjAutHeaderT, usuarioT and userpininfoT are plain fields, not WithEvents, so no
    ''' Handles clause can name them. Like the others, each holds one instance from module start-up
    ''' and keeps it until some code assigns another.
    ''' </summary>
    Friend SecurityT As New WebReferenceTest.EtieSecurity
    ''' <summary>
    ''' Because this field is WithEvents, assigning a new ServiceTicket to it detaches any handler
    ''' declared with Handles ServiceTiketT from the old object and attaches it to the new one.
    ''' Handlers therefore follow whatever object the field currently holds.
    ''' </summary>
    Friend WithEvents ServiceTiketT As New WebReferenceTest.ServiceTicket
    ''' <summary>
    ''' Every caller of the module shares this one AuthHeader instance. A value set on it for one
    ''' request stays in place for the next request that uses this field, unless it is overwritten
    ''' first.
    ''' </summary>
    Friend ObjAutHeaderT As New WebReferenceTest.AuthHeader
    ''' <summary>
    ''' MyResponseT is WithEvents like the service and ticket fields, so the same rule applies.
    ''' Replacing the object moves any Handles subscription with it, while changing properties on
    ''' the existing object leaves subscriptions as they are.
    ''' </summary>
    Friend WithEvents MyResponseT As New WebReferenceTest.Response

    Friend usuarioT As New WebReferenceTest.Users
    Friend userpininfoT As New WebReferenceTest.UserPinInformation
    ''' <summary>
    ''' tipoformaParaRecuperaT starts at 0 and has a separate twin, tipoformaParaRecupera, in the
    ''' second set. Writing one leaves the other unchanged, so code that switches between the two
    ''' sets must set the matching field.
    ''' </summary>
    Friend tipoformaParaRecuperaT As Integer = 0


    ''' <summary>
    ''' Each name below is the matching name above without its trailing T. Dropping or adding that
    ''' one letter in a caller silently selects the other set of objects.
    ''' </summary>
    Friend WithEvents WSProcessTransaction As New pr.gobierno.hacienda.hws.EtieServices
    ''' <summary>
    ''' As with SecurityT, this field and the other non-WithEvents fields in this set cannot be
    ''' named in a Handles clause.
    ''' </summary>
    Friend Security As New pr.gobierno.hacienda.hws.EtieSecurity
    ''' <summary>
    ''' ServiceTiket is WithEvents, like ServiceTiketT, so replacing the object moves any
    ''' Handles-based handler to the new instance.
    ''' </summary>
    Friend WithEvents ServiceTiket As New pr.gobierno.hacienda.hws.ServiceTicket
    Friend ObjAutHeader As New pr.gobierno.hacienda.hws.AuthHeader
    ''' <summary>
    ''' MyResponse is a separate object from MyResponseT. A response stored in one is not visible
    ''' through the other, so code that reads a result must use the field from the set it called.
    ''' </summary>
    Friend WithEvents MyResponse As New pr.gobierno.hacienda.hws.Response
    Friend usuario As New pr.gobierno.hacienda.hws.Users
    Friend userpininfo As New pr.gobierno.hacienda.hws.UserPinInformation
    ''' <summary>
    ''' Starts at 0 and changes independently of tipoformaParaRecuperaT.
    ''' </summary>
    Friend tipoformaParaRecupera As Integer = 0

    ''' <summary>
    ''' The upper bound is 152, so the array has 153 slots indexed 0 through 152. w2data and heading
    ''' use the same bound.
    ''' </summary>
    Public CompanyData(152) As String
    ''' <summary>
    ''' As a module-level field, versionpruevaHacienda keeps the last value assigned to it for the
    ''' life of the process. It starts False.
    ''' </summary>
    Public versionpruevaHacienda As Boolean = False


    ''' <summary>
    ''' Both confirmation strings start as "" rather than Nothing, so calling Length or Trim on them
    ''' before any assignment returns a value instead of throwing NullReferenceException.
    ''' </summary>
    Public Eileconfirmacioerror As String = ""
    Public Eileconfirmacionnumcaptura As String = ""


    ''' <summary>
    ''' Being Private, outxml can be read or written only by members of this module. With no
    ''' initializer it starts as Nothing.
    ''' </summary>
    Private outxml As String

    ''' <summary>
    ''' tributaservices is built during module initialization, like the proxy fields. An exception
    ''' from its constructor therefore also surfaces as a TypeInitializationException on first use
    ''' of the module.
    ''' </summary>
    Friend tributaservices As New tributa.tribwxlb27c

    ''' <summary>
    ''' The module has no access modifier, so it is Friend. Its Public members, such as Servidor,
    ''' can therefore be reached only within this assembly, just like the Friend ones.
    ''' </summary>
    Public Servidor As String = ""


    ''' <summary>
    ''' Despite its name, fileReader is a String that starts as "". It is not a stream or reader
    ''' object.
    ''' </summary>
    Friend fileReader As String = ""
    ''' <summary>
    ''' Companyid is text, so comparisons against it are string comparisons, and "01" and "1" count
    ''' as different values.
    ''' </summary>
    Friend Companyid As String = ""


    Friend plan9X As Integer = 0
    Public muestrabotones As Boolean = False

    Friend Verciongratis As Boolean = False


    ''' <summary>
    ''' Ano is stored as a String, so a year held here compares and sorts as text. Under the default
    ''' binary comparison, "9" ranks after "10".
    ''' </summary>
    Public Ano As String = ""
    Public Diaplanilla As String = ""

    Public clienteauasarse As String = ""

    ''' <summary>
    ''' This field has no initializer, so it starts as Nothing rather than "", unlike the other
    ''' strings in this module.
    ''' </summary>
    Public NUMERO_DE_CONFIRMACION As String

    ''' <summary>
    ''' The TSoftware fields and certificadossegIV all start as empty strings, so until they are
    ''' assigned they read as blank rather than Nothing.
    ''' </summary>
    Public TSoftwareIdm As String = ""
    Public nombreprograma As String = ""
    Public datasalidasyactivadoLth As Boolean = False
    Public TSoftwareVendorId As String = ""
    Public TSoftwareVendorPassword As String = ""
    Public TSoftwareCertificate As String = ""
    Public certificadossegIV As String = ""

    Public TFormVersion As String = ""
    Public TSoftwareVersion As String = ""
    ''' <summary>
    ''' botongenerarxlm starts False and, like the other Booleans here, keeps the last value
    ''' assigned for the life of the process.
    ''' </summary>
    Public botongenerarxlm As Boolean = False


    ''' <summary>
    ''' The helper objects from here down to pueblos are created by their initializers during module
    ''' start-up. Every caller shares one instance of each for the life of the process.
    ''' </summary>
    Public xL As New Garmebex.ClassXLMLARGA
    Public f1 As New automlib.Classfechas1
    Public cc As New automlib.Cautom
    Public dt As New automlib.Clasedata
    Public enviadordata As New automlib.Class1enviadordataaaaaa
    Public dd As New automlib.Classdatahandler
    Public pueblos As New automlib.Classpueblos_crimypat
    ''' <summary>
    ''' efs and cualific have no New, so they stay Nothing until something assigns them. Calling a
    ''' member on either before then throws NullReferenceException.
    ''' </summary>
    Public efs As automlib.Efiledataextra
    Public cualific As Garmebex.ClassCualifica

    ''' <summary>
    ''' Queacerdespues has no initializer and, as an Integer, starts at 0.
    ''' </summary>
    Public Queacerdespues As Integer

    ''' <summary>
    ''' Every element of w2data and heading starts as Nothing, not "", because creating an array
    ''' does not run string initializers. An index of 153 or higher throws IndexOutOfRangeException.
    ''' </summary>
    Friend w2data(152) As String
    Friend heading(152) As String

    Public Corta As Boolean = False

    ''' <summary>
    ''' There is one flag per schedule, and all of them start as False.
    ''' </summary>
    Public AnejoA As Boolean = False
    ''' <summary>
    ''' The numbered and extra-letter flags, such as AnejoA1, AnejoB1 and AnejoB2, are independent
    ''' fields. Setting AnejoA does not set AnejoA1 or any other variant.
    ''' </summary>
    Public AnejoA1 As Boolean = False
    Public AnejoB As Boolean = False
    Public AnejoB2 As Boolean = False
    Public AnejoB1 As Boolean = False
    Public AnejoC As Boolean = False
    Public AnejoCh As Boolean = False
    Public AnejoCo As Boolean = False
    Public AnejoD As Boolean = False
    Public AnejoD1 As Boolean = False
    Public AnejoD2 As Boolean = False
    Public AnejoE As Boolean = False
    Public AnejoF As Boolean = False
    Public AnejoG As Boolean = False
    Public AnejoH As Boolean = False
    Public AnejoI As Boolean = False
    Public AnejoI2 As Boolean = False
    Public AnejoJ As Boolean = False
    Public AnejoK As Boolean = False
    Public AnejoL As Boolean = False
    Public AnejoM As Boolean = False
    Public AnejoN As Boolean = False
    Public AnejoO As Boolean = False
    Public AnejoP As Boolean = False
    Public AnejoQ As Boolean = False
    Public AnejoR As Boolean = False
    Public AnejoS As Boolean = False
    Public AnejoT As Boolean = False
    Public AnejoSerPro As Boolean = False
    Public AnejoW2 As Boolean = False
    ''' <summary>
    ''' This field has no initializer, so it starts as False.
    ''' </summary>
    Friend especialista As Boolean
    ''' <summary>
    ''' estadopersonalfinalano starts as "", while especialista above has no initializer and starts
    ''' False.
    ''' </summary>
    Friend estadopersonalfinalano As String = ""

    ''' <summary>
    ''' mensage4 holds one of three states. "0" means no lookup has run yet, "" means a lookup ran
    ''' without success, and "1" means codigoerr1 received code 0.
    ''' </summary>
    Public WithEvents mensage4 As String = "0"
    ''' <summary>
    ''' mensage1 to mensage3 start as "". Before any lookup a reader therefore sees blanks in all
    ''' three, while mensage4 reads "0".
    ''' </summary>
    Public WithEvents mensage1 As String = ""
    Public WithEvents mensage2 As String = ""
    Public WithEvents mensage3 As String = ""

    ''' <summary>
    ''' Maps a numeric code from the filing service to Spanish text and returns nothing. Results go
    ''' into the shared mensage fields: mensage1 holds the "Error # n" heading, mensage2 the user
    ''' text, and mensage3 either the rest of that text or a short technical label. Because these
    ''' are module-wide fields, a second call replaces everything the first one wrote.
    ''' </summary>
    Public Sub codigoerr1(ByVal number As String)
        ' errgob holds the parsed code. If the conversion fails it keeps its default of 0, but the
        ' Select is then skipped, because control jumps to the Catch.
        Dim errgob As Integer

        ' Because the Try wraps the parsing and the whole Select, a parse problem does not reach
        ' the caller as an exception. The caller must instead check mensage4, which stays empty on
        ' that path.
        Try
            ' These resets run before the Select, so every path except code 0 leaves mensage4
            ' empty, and no text from an earlier call survives into this one: a code not listed
            ' here, or one whose case sets only mensage1, shows the "Error # n" heading and
            ' empty texts.
            mensage4 = ""
            mensage1 = "Error # " + number
            mensage2 = ""
            mensage3 = ""
            ' Val skips blanks and stops at the first character it cannot read. For example, " -1
            ' 02" gives -102 and "-100x" gives -100. Text with no leading number gives 0, which
            ' takes the success branch. The Double that Val returns is rounded into an Integer,
            ' and a value outside the Integer range throws and ends in the Catch.
            errgob = Val(number)
            ' There is no Case Else: a code not listed here keeps the resets above.
            Select Case errgob
                ' Code 0 is the only case that sets mensage4 to "1", and so it is the only success
                ' signal this module produces.
                Case 0
                    ' On success the heading no longer contains the code, so a caller that wants
                    ' to log the code must keep its own copy of number.
                    mensage1 = "Resultado:  ok"
                    mensage2 = "OK"
                    ' Here mensage2 and mensage3 both read "OK". On each failure case below,
                    ' mensage2 instead holds text for the user.
                    mensage3 = "OK"
                    mensage4 = "1"
                ' A Case in VB has no fall-through. After mensage1 is set, control goes straight
                ' to End Select and the sub returns.
                Case 10
                    mensage1 = "OK prueba interna"
                    'no debe ser Exit sub   
                Case 11
                    ' Codes 10 and 11 set only mensage1. mensage2 and mensage3 stay empty, and
                    ' mensage4 stays empty, so callers cannot treat either code as success.
                    mensage1 = "La coneccion esta fallando favor intente mas tarde"

                    'errors most important

                Case -100
                    ' This uses the raw number argument, not errgob. The heading therefore shows
                    ' the text exactly as passed, so " -100" appears with its leading blank.
                    mensage1 = "Error # " + number
                    ' Like -101 to -104, this text starts with a blank, and mensage3 " Error
                    ' Tecnico" does too. Joining heading, text and label without separators
                    ' therefore still leaves a space between them.
                    mensage2 = " Programa no autorizado para radicación electrónica. Favor de comunicarse con el proveedor de su programa Tributa.org a soporte@proveedor.example"
                    ' Up to -901, the other cases put nothing, a single blank or the rest of a
                    ' split sentence in mensage3. This label is the only technical tag in that
                    ' range.
                    mensage3 = " Error Tecnico"

                Case -101
                    mensage1 = "Error # " + number
                    mensage2 = " El nombre de usuario o contraseña no es válido. Favor comunicarse con el Departamento al (787) 622-0123. Luego de seleccionar su lenguaje, oprima la opción 3, Planillas de Individuos. "
                    mensage3 = ""

                ' -102, -107 and -127 show the same session-expired text, except that the copy for
                ' -102 starts with a blank. Only the number in mensage1 tells them apart.
                Case -102
                    mensage1 = "Error # " + number
                    mensage2 = " Su sesión ha expirado. Por favor, intente nuevamente. Si este mensaje de error continúa, favor de notificarlo a través de techsupport@hacienda.gobierno.pr. Incluya el número del código de error, el día y la hora en que lo recibió."
                    mensage3 = ""

                Case -103
                    mensage1 = "Error # " + number
                    mensage2 = " El formulario no está certificado. Favor comunicarse con el proveedor de su programa Tributa.org a soporte@proveedor.example."
                    mensage3 = ""

                Case -104
                    mensage1 = "Error # " + number
                    mensage2 = " El certificado del programa ha expirado. Favor comunicarse con el proveedor de su programa Tributa.org a soporte@proveedor.example."
                    mensage3 = ""

                ' From -105 on, mensage2 no longer begins with a blank. A caller that relies on
                ' that leading space to separate fields will see this text run straight after the
                ' heading.
                Case -105
                    mensage1 = "Error # " + number
                    mensage2 = "El certificado del programa no es válido. Favor comunicarse con el proveedor de su programa Tributa.org a soporte@proveedor.example."
                    mensage3 = ""

                Case -107
                    mensage1 = "Error # " + number
                    mensage2 = "Su sesión ha expirado. Por favor, intente nuevamente. Si este mensaje de error continúa, favor de notificarlo a través de techsupport@hacienda.gobierno.pr. Incluya el número del código de error, el día y la hora en que lo recibió."
                    mensage3 = ""

                ' -108 uses the common technical-problems text, which is repeated unchanged in
                ' -115, -224, -900, -901 and many later codes. Changing that wording means editing
                ' every case that repeats it.
                Case -108
                    mensage1 = "Error # " + number
                    mensage2 = "Estamos confrontando problemas técnicos. Por favor, intente nuevamente. Si este mensaje de error continúa, favor de notificarlo a través de techsupport@hacienda.gobierno.pr. Incluya el número del código de error, el día y la hora en que lo recibió."
                    mensage3 = ""


                ' mensage3 is cleared here, so this message fits entirely in mensage2, unlike -110
                ' and -111 right after it.
                Case -109
                    mensage1 = "Error # " + number
                    mensage2 = "Información de reintegro del año contributivo 2015 no coincide con los récords del Departamento de Hacienda. Verifique la cantidad que entró o puede comunicarse con el Departamento al (787)  622-0123. Luego de seleccionar su lenguaje oprima la opción 3, Planillas Individuos."
                    mensage3 = ""

                Case -110
                    mensage1 = "Error # " + number
                    ' The user sentence is split here and continues in mensage3. Showing mensage2
                    ' alone cuts it off mid-sentence. -111 and -201 are split the same way.
                    mensage2 = "Contribución determinada del año contributivo 2015 no coincide con los récords del Departamento de Hacienda. Verifique la cantidad que entró o puede comunicarse con el Departamento al"
                    ' mensage3 begins with a blank because mensage2 ends without one, so joining
                    ' the two directly reads as one sentence.
                    mensage3 = " (787)  622-0123. Luego de seleccionar su lenguaje oprima la opción 3, Planillas Individuos."


                Case -111
                    mensage1 = "Error # " + number
                    ' The break falls differently here: mensage2 ends with trailing blanks and
                    ' mensage3 starts with a letter, so the joining space comes from the end of
                    ' mensage2.
                    mensage2 = "Número de seguro social o nombre del contribuyente no coincide con los récords del Departamento de Hacienda. Verifique lo siguiente: * El número de seguro social que entró en el programa. * Que el nombre del contribuyente entrado en el programa (nombre, apellido paterno  "
                    mensage3 = "y apellido materno) concuerde con el nombre utilizado en la planilla del año contributivo anterior. * Que no haya dejado espacio antes de comenzar a escribir el nombre, el apellido paterno y/o el apellido materno. El espacio cuenta como un caracter. Si este mensaje de error continúa, puede comunicarse con el Departamento al (787) 622-0123. Luego de seleccionar su lenguaje, oprima la opción 3, Planillas de Individuos. También puede comunicarse con nuestro personal de apoyo técnico al (787) 725-4200."

                Case -114
                    mensage1 = "Error # " + number
                    mensage2 = "Error en la información de pago. Por favor, intente nuevamente"
                    mensage3 = ""

                Case -115
                    mensage1 = "Error # " + number
                    mensage2 = "Estamos confrontando problemas técnicos. Por favor, intente nuevamente. Si este mensaje de error continúa, favor de notificarlo a través de techsupport@hacienda.gobierno.pr. Incluya el número del código de error, el día y la hora en que lo recibió."
                    mensage3 = ""

                Case -127
                    mensage1 = "Error # " + number
                    mensage2 = "Su sesión ha expirado. Por favor, intente nuevamente. Si este mensaje de error continúa, favor de notificarlo a través de techsupport@hacienda.gobierno.pr. Incluya el número del código de error, el día y la hora en que lo recibió."
                    mensage3 = ""

                ' Trailing blanks like the one at the end of this text are part of the stored
                ' value. An exact comparison against the message must include them.
                Case -129
                    mensage1 = "Error # " + number
                    mensage2 = "El encabezado de autenticación de la aplicación es inválido. Favor comunicarse con el proveedor de su programa. Tributa.org a soporte@proveedor.example. "
                    mensage3 = ""

                Case -130
                    mensage1 = "Error # " + number
                    mensage2 = "Usuario no registrado. Debe registrarse con la información de su Planilla 2015."
                    mensage3 = ""

                Case -131
                    mensage1 = "Error # " + number
                    mensage2 = "El número de seguro social del Usuario registrado en Colecturía Virtual no coincide con el número de seguro social del Contribuyente en la planilla. "
                    mensage3 = ""

                Case -200
                    mensage1 = "Error # " + number
                    mensage2 = "Formato de planilla inválido. Favor comunicarse con el proveedor de su programa Tributa.org a soporte@proveedor.example."
                    mensage3 = ""

                Case -201
                    mensage1 = "Error # " + number
                    mensage2 = "Fecha de pago inválida. La fecha de pago no puede ser previa a la fecha de radicación de la planilla o posterior al 18 de abril de 2017, excepto si se"
                    mensage3 = "está rindiendo la misma luego de esta fecha, en cuyo caso, la fecha de pago tiene que ser igual a la fecha de radicación electrónica."

                ' This code and -223 both concern whether a return already exists under the same
                ' social security number. One says none exists for an amendment, and the other
                ' says one has already been filed.
                Case -222
                    mensage1 = "Error # " + number
                    mensage2 = "Según nuestro sistema no hay planilla original radicada electrónicamente bajo ese número de seguro social. Por tal razón no se permite radicar electrónicamente la planilla enmendada. Si la planilla que usted desea radicar no es enmendada, asegúrese no marcar el óvalo de Planilla Enmendada. Si su planilla original fue radicada en papel, la planilla enmendada no se puede radicar electrónicamente y tendrá que radicar en papel con el Formulario 483.2 marcando la excepción # 14. "
                    ' Some cases set mensage3 to a single space instead of "". A test for an empty
                    ' string will not treat those as blank.
                    mensage3 = " "

                Case -223
                    mensage1 = "Error # " + number
                    mensage2 = "Según los records del Departamento de Hacienda, ya existe una planilla radicada electrónicamente bajo ese número de seguro social. Este error puede ocurrir por alguna de las siguientes situaciones: * Está intentando radicar una planilla enmendada pero no marcó el encasillado de planilla enmendada. * Si al ejecutar el proceso de radicación no obtuvo el número de confirmación, acceda a la página de Colecturía Virtual https://colecturiavirtual.hacienda.pr.gov con el nombre de usuario y contraseña que utilizó para radicar la planilla y confirmar si la planilla original fue radicada."

                    mensage3 = " "


                ' -224 repeats the technical text from -108 and leaves mensage3 empty, so the two
                ' codes look the same except for the heading number.
                Case -224
                    mensage1 = "Error # " + number
                    mensage2 = "Estamos confrontando problemas técnicos. Por favor, intente nuevamente. Si este mensaje de error continúa, favor de notificarlo a través de techsupport@hacienda.gobierno.pr. Incluya el número del código de error, el día y la hora en que lo recibió."
                    mensage3 = ""

                Case -303
                    mensage1 = "Error # " + number
                    mensage2 = "El número de ruta del banco es inválido. Favor corregir y tratar nuevamente su proceso de radicación."
                    mensage3 = ""

                ' -500 is the one technical-problems variant that sends the user to the
                ' department's phone line instead of the support mailbox. It appears only in this
                ' table; codigoerrEN has no -500 case.
                Case -500
                    mensage1 = "Error # " + number
                    mensage2 = "Estamos confrontando problemas técnicos. Por favor, intente nuevamente. Si este mensaje de error continúa puede comunicarse con el Departamento al 787-622-0123. Luego de seleccionar su lenguaje, oprima la opción 3, Planillas de Individuos. Incluya el número del código de error, el día y la hora en que lo recibió."
                    mensage3 = ""

                ' -900 and -901 carry the same mensage2 and differ only in mensage3, which is ""
                ' here and a single blank in -901.
                Case -900
                    mensage1 = "Error # " + number
                    mensage2 = "Estamos confrontando problemas técnicos. Por favor, intente nuevamente. Si este mensaje de error continúa, favor de notificarlo a través de techsupport@hacienda.gobierno.pr. Incluya el número del código de error, el día y la hora en que lo recibió."
                    mensage3 = ""

                Case -901
                    mensage1 = "Error # " + number
                    mensage2 = "Estamos confrontando problemas técnicos. Por favor, intente nuevamente. Si este mensaje de error continúa, favor de notificarlo a través de techsupport@hacienda.gobierno.pr. Incluya el número del código de error, el día y la hora en que lo recibió."
                    mensage3 = " "

                Case -902
                    mensage1 = "Error # " + number
                    mensage2 = "Estamos confrontando problemas técnicos. Por favor, intente nuevamente. Si este mensaje de error continúa, favor de notificarlo a través de techsupport@hacienda.gobierno.pr. Incluya el número del código de error, el día y la hora en que lo recibió."
                    ' From here on, many codes share the same mensage2 text. The English label in
                    ' mensage3 and the number in mensage1 are what tell them apart.
                    mensage3 = "Database Error "

                ' In this table, -903 explains that the username already exists and asks for at
                ' least seven characters.
                Case -903
                    mensage1 = "Error # " + number
                    mensage2 = "El nombre de usuario ya existe en Colecturía Virtual. Por favor, intente con otro y verifique que tenga al menos 7 caracteres  "
                    mensage3 = " "

                Case -904
                    mensage1 = "Error # " + number
                    mensage2 = "Estamos confrontando problemas técnicos. Por favor, intente nuevamente. Si este mensaje de error continúa, favor de notificarlo a través de techsupport@hacienda.gobierno.pr. Incluya el número del código de error, el día y la hora en que lo recibió."
                    mensage3 = "Schema Internal Error "

                ' The label here begins with a blank, unlike "Database Error " at -902, which ends
                ' with one.
                Case -905
                    mensage1 = "Error # " + number
                    mensage2 = "Estamos confrontando problemas técnicos. Por favor, intente nuevamente. Si este mensaje de error continúa, favor de notificarlo a través de techsupport@hacienda.gobierno.pr. Incluya el número del código de error, el día y la hora en que lo recibió."
                    mensage3 = " Error Accessing OP"

                Case -906
                    mensage1 = "Error # " + number
                    mensage2 = "SoftwareId inválido. Favor de comunicarse con el proveedor de su programa Tributa.org a soporte@proveedor.example"
                    mensage3 = " "

                ' -907 is split differently from -110: mensage2 holds one complete sentence and
                ' mensage3 holds a second one, so each field reads correctly on its own.
                Case -907
                    mensage1 = "Error # " + number
                    mensage2 = "La versión del programa con que se está enviando la planilla no es la última aprobada por Hacienda. "
                    mensage3 = "Favor comunicarse con el proveedor de su programa Tributa.org a soporte@proveedor.example"

                ' The two tables disagree on -1001. Here it says the chosen username is already
                ' taken and labels it "Invalid Username", while codigoerrEN reports a technical
                ' problem creating the user and gives no label.
                Case -1001
                    mensage1 = "Error # " + number
                    mensage2 = "El Nombre de Usuario escogido para registrarse ya se encuentra escogido en nuestro sistema. Favor intentar con un Nombre de Usuario diferente."
                    mensage3 = "Invalid Username"

                ' -1002, -112202 and -112203 are the only codes whose mensage3 label is the same
                ' non-empty text in both tables.
                Case -1002
                    mensage1 = "Error # " + number
                    mensage2 = "La contraseña o nombre de usuario es inválido. Por favor, intente nuevamente y verifique que la contraseña tenga al menos 7 caracteres. "
                    mensage3 = "CVService Login Failed"


                Case -1003
                    mensage1 = "Error # " + number
                    mensage2 = "La información requerida para crear el usuario en Colecturía Virtual fue enviada de forma incorrecta. Los campos requeridos no están completos. Nombre (Nombre, Primer Apellido), Seguro Social, Dirección, Correo Electrónico, Pregunta y Respuesta de Seguridad. Favor comunicarse con el proveedor de su programa. Tributa.org a soporte@proveedor.example.  "
                    mensage3 = ""

                ' -1004 and -1005 both remind the user of the seven-character password minimum,
                ' while -1006 concerns the username instead.
                Case -1004
                    mensage1 = "Error # " + number
                    mensage2 = "Error en la creación del usuario en Colecturía Virtual. Por favor, intente nuevamente y verifique que la contraseña tenga al menos 7 caracteres. Si este mensaje de error continúa puede comunicarse con el Departamento al 787-622-0123. Luego de seleccionar su lenguaje, oprima la opción 3. "
                    mensage3 = ""

                Case -1005
                    mensage1 = "Error # " + number
                    mensage2 = "La contraseña es inválida. Por favor, intente nuevamente y verifique que la contraseña tenga al menos 7 caracteres. Si este mensaje de error continúa puede comunicarse con el Departamento al 787-622-0123. Luego de seleccionar su lenguaje, oprima la opción 3. "
                    mensage3 = ""

                Case -1006
                    mensage1 = "Error # " + number
                    mensage2 = "El nombre de usuario es inválido. Por favor, intente nuevamente. Si este mensaje de error continúa puede comunicarse con el Departamento al 787-622-0123. Luego de seleccionar su lenguaje, oprima la opción 3. "
                    mensage3 = ""

                    'errrs less mostimportants
                Case -4000
                    ' -4000 and -4100 reuse the common technical text and differ only in their
                    ' labels. codigoerrEN leaves mensage3 empty for both, so in English they look
                    ' the same apart from the number.
                    mensage1 = "Error # " + number
                    mensage2 = "Estamos confrontando problemas técnicos. Por favor, intente nuevamente. Si este mensaje de error continúa, favor de notificarlo a través de techsupport@hacienda.gobierno.pr. Incluya el número del código de error, el día y la hora en que lo recibió."
                    mensage3 = "Error generating serial number"

                Case -4100
                    mensage1 = "Error # " + number
                    mensage2 = "Estamos confrontando problemas técnicos. Por favor, intente nuevamente. Si este mensaje de error continúa, favor de notificarlo a través de techsupport@hacienda.gobierno.pr. Incluya el número del código de error, el día y la hora en que lo recibió."
                    mensage3 = "Error updating payment information"


                ' This mensage2 holds an English phrase followed by its Spanish wording in the
                ' same string, so it reads in both languages.
                Case -2202
                    mensage1 = "Error # " + number
                    mensage2 = "Invalid Format XML Formato XML no es válido. Favor comunicarse con el proveedor de su programa. Tributa.org a soporte@proveedor.example. "
                    mensage3 = ""
                ' The -1121xx codes reuse the common technical text, except -112103 to -112105,
                ' which give specific guidance. The label in mensage3 is what separates -112100,
                ' -112101 and -112102.
                Case -112100
                    mensage1 = "Error # " + number
                    mensage2 = "Estamos confrontando problemas técnicos. Por favor, intente nuevamente. Si este mensaje de error continúa, favor de notificarlo a través de techsupport@hacienda.gobierno.pr. Incluya el número del código de error, el día y la hora en que lo recibió."
                    mensage3 = "General Exception"

                Case -112101
                    mensage1 = "Error # " + number
                    mensage2 = "Estamos confrontando problemas técnicos. Por favor, intente nuevamente. Si este mensaje de error continúa, favor de notificarlo a través de techsupport@hacienda.gobierno.pr. Incluya el número del código de error, el día y la hora en que lo recibió."
                    mensage3 = "Invalid Action Code"

                ' For -112102 the user text is the same general technical message, so only the
                ' "Communication Error" label points to a connection problem.
                Case -112102
                    mensage1 = "Error # " + number
                    mensage2 = "Estamos confrontando problemas técnicos. Por favor, intente nuevamente. Si este mensaje de error continúa, favor de notificarlo a través de techsupport@hacienda.gobierno.pr. Incluya el número del código de error, el día y la hora en que lo recibió."
                    mensage3 = "Communication Error"

                Case -112103
                    mensage1 = "Error # " + number
                    mensage2 = "Número de seguro social inválido."
                    mensage3 = ""

                Case -112104
                    mensage1 = "Error # " + number
                    mensage2 = "Según los récords del Departamento de Hacienda, ya existe una planilla radicada para este contribuyente. Para corroborar esta información, se puede comunicar con el personal de apoyo técnico al (787) 725-4200."
                    mensage3 = ""

                Case -112105
                    mensage1 = "Error # " + number
                    mensage2 = "No aparece planilla radicada para el año contributivo 2015. Deberá rendir su planilla en papel, visitar uno de nuestros Centros de Orientación y Preparación de Planillas (de ser elegible) o utilizar los servicios de un Especialista."
                    mensage3 = ""

                ' The -1122xx, -1123xx, -1124xx and -1126xx groups follow one pattern, where the
                ' last digit picks the label: 1 for "File Unavailable", 2 for "Accessing File" and
                ' 3 for "Read File". For example, -112402 gives "Accessing File" with the common
                ' technical text.
                Case -112201
                    mensage1 = "Error # " + number
                    mensage2 = "Estamos confrontando problemas técnicos. Por favor, intente nuevamente. Si este mensaje de error continúa, favor de notificarlo a través de techsupport@hacienda.gobierno.pr. Incluya el número del código de error, el día y la hora en que lo recibió."
                    mensage3 = "File Unavailable"


                Case -112202
                    mensage1 = "Error # " + number
                    mensage2 = "Estamos confrontando problemas técnicos. Por favor, intente nuevamente. Si este mensaje de error continúa, favor de notificarlo a través de techsupport@hacienda.gobierno.pr. Incluya el número del código de error, el día y la hora en que lo recibió."
                    mensage3 = "Accessing File"

                Case -112203
                    mensage1 = "Error # " + number
                    mensage2 = "Estamos confrontando problemas técnicos. Por favor, intente nuevamente. Si este mensaje de error continúa, favor de notificarlo a través de techsupport@hacienda.gobierno.pr. Incluya el número del código de error, el día y la hora en que lo recibió."
                    mensage3 = "Read File"

                Case -112301
                    mensage1 = "Error # " + number
                    mensage2 = "Estamos confrontando problemas técnicos. Por favor, intente nuevamente. Si este mensaje de error continúa, favor de notificarlo a través de techsupport@hacienda.gobierno.pr. Incluya el número del código de error, el día y la hora en que lo recibió."
                    mensage3 = "File Unavailable"


                Case -112302
                    mensage1 = "Error # " + number
                    mensage2 = "Estamos confrontando problemas técnicos. Por favor, intente nuevamente. Si este mensaje de error continúa, favor de notificarlo a través de techsupport@hacienda.gobierno.pr. Incluya el número del código de error, el día y la hora en que lo recibió."
                    mensage3 = "Accessing File"

                Case -112303
                    mensage1 = "Error # " + number
                    mensage2 = "Estamos confrontando problemas técnicos. Por favor, intente nuevamente. Si este mensaje de error continúa, favor de notificarlo a través de techsupport@hacienda.gobierno.pr. Incluya el número del código de error, el día y la hora en que lo recibió."
                    mensage3 = "Read File"

                Case -112401
                    mensage1 = "Error # " + number
                    mensage2 = "Estamos confrontando problemas técnicos. Por favor, intente nuevamente. Si este mensaje de error continúa, favor de notificarlo a través de techsupport@hacienda.gobierno.pr. Incluya el número del código de error, el día y la hora en que lo recibió."
                    mensage3 = "File Unavailable"

                Case -112402
                    mensage1 = "Error # " + number
                    mensage2 = "Estamos confrontando problemas técnicos. Por favor, intente nuevamente. Si este mensaje de error continúa, favor de notificarlo a través de techsupport@hacienda.gobierno.pr. Incluya el número del código de error, el día y la hora en que lo recibió."
                    mensage3 = "Accessing File"

                Case -112403
                    mensage1 = "Error # " + number
                    mensage2 = "Estamos confrontando problemas técnicos. Por favor, intente nuevamente. Si este mensaje de error continúa, favor de notificarlo a través de techsupport@hacienda.gobierno.pr. Incluya el número del código de error, el día y la hora en que lo recibió."
                    mensage3 = "Read File"

                ' -112501 puts the Spanish and English wording together in mensage2, followed by a
                ' single blank in mensage3.
                Case -112501
                    mensage1 = "Error # " + number
                    mensage2 = "RPC no disponible. Favor de notificar al (787) 725-4200. / RPC not available. Please notify at (787) 725-4200"
                    mensage3 = " "

                Case -112601
                    mensage1 = "Error # " + number
                    mensage2 = "Estamos confrontando problemas técnicos. Por favor, intente nuevamente. Si este mensaje de error continúa, favor de notificarlo a través de techsupport@hacienda.gobierno.pr. Incluya el número del código de error, el día y la hora en que lo recibió."
                    mensage3 = "File Unavailable"

                Case -112602
                    mensage1 = "Error # " + number
                    mensage2 = "Estamos confrontando problemas técnicos. Por favor, intente nuevamente. Si este mensaje de error continúa, favor de notificarlo a través de techsupport@hacienda.gobierno.pr. Incluya el número del código de error, el día y la hora en que lo recibió."
                    mensage3 = "Accessing File"

                Case -112603
                    mensage1 = "Error # " + number
                    mensage2 = "Estamos confrontando problemas técnicos. Por favor, intente nuevamente. Si este mensaje de error continúa, favor de notificarlo a través de techsupport@hacienda.gobierno.pr. Incluya el número del código de error, el día y la hora en que lo recibió."
                    mensage3 = "Read File"

                ' The -1129xx group breaks the file pattern above. -112900 is a general exception,
                ' -112901, -112906 and -112907 concern the PIN, and -112904 and -112905 label
                ' record additions and updates.
                Case -112900
                    mensage1 = "Error # " + number
                    mensage2 = "Estamos confrontando problemas técnicos. Por favor, intente nuevamente. Si este mensaje de error continúa, favor de notificarlo a través de techsupport@hacienda.gobierno.pr. Incluya el número del código de error, el día y la hora en que lo recibió."
                    mensage3 = "General Exception"

                Case -112901
                    mensage1 = "Error # " + number
                    mensage2 = "El Número de Identificación Personal (PIN) es inválido. "
                    mensage3 = ""

                Case -112902
                    mensage1 = "Error # " + number
                    mensage2 = "Estamos confrontando problemas técnicos. Por favor, intente nuevamente. Si este mensaje de error continúa, favor de notificarlo a través de techsupport@hacienda.gobierno.pr. Incluya el número del código de error, el día y la hora en que lo recibió."
                    mensage3 = "Accessing File"

                Case -112903
                    mensage1 = "Error # " + number
                    mensage2 = "Estamos confrontando problemas técnicos. Por favor, intente nuevamente. Si este mensaje de error continúa, favor de notificarlo a través de techsupport@hacienda.gobierno.pr. Incluya el número del código de error, el día y la hora en que lo recibió."
                    mensage3 = "Read File"

                Case -112904
                    mensage1 = "Error # " + number
                    mensage2 = "Estamos confrontando problemas técnicos. Por favor, intente nuevamente. Si este mensaje de error continúa, favor de notificarlo a través de techsupport@hacienda.gobierno.pr. Incluya el número del código de error, el día y la hora en que lo recibió."
                    mensage3 = "Add Record"

                Case -112905
                    mensage1 = "Error # " + number
                    mensage2 = "Estamos confrontando problemas técnicos. Por favor, intente nuevamente. Si este mensaje de error continúa, favor de notificarlo a través de techsupport@hacienda.gobierno.pr. Incluya el número del código de error, el día y la hora en que lo recibió."
                    mensage3 = "Update Record"

                ' -112906 and -112907 are the only PIN codes with a label in mensage3; -112901
                ' leaves it empty.
                Case -112906
                    mensage1 = "Error # " + number
                    mensage2 = "El Número de Identificación Personal (PIN) ya fue utilizado. Verifique que haya entrado el PIN correctamente o comuníquese con el personal de apoyo técnico al (787) 725-4200."
                    mensage3 = "PIN Already Validated"

                Case -112907
                    mensage1 = "Error # " + number
                    mensage2 = "El Número de Identificación Personal (PIN) del cónyuge ya fue utilizado. Verifique que haya entrado el PIN correctamente o comuníquese con el personal de apoyo técnico al (787) 725-4200."
                    mensage3 = "Spouse PIN Already Validated or Taxpayer PIN Not Validated"


                ' Every -9901xx and -9902xx code, plus -990900, sets the common technical text and
                ' an empty mensage3, so the number in mensage1 is the only way to tell them apart.
                Case -990100
                    mensage1 = "Error # " + number
                    mensage2 = "Estamos confrontando problemas técnicos. Por favor, intente nuevamente. Si este mensaje de error continúa, favor de notificarlo a través de techsupport@hacienda.gobierno.pr. Incluya el número del código de error, el día y la hora en que lo recibió."
                    mensage3 = ""

                Case -990101
                    mensage1 = "Error # " + number
                    mensage2 = "Estamos confrontando problemas técnicos. Por favor, intente nuevamente. Si este mensaje de error continúa, favor de notificarlo a través de techsupport@hacienda.gobierno.pr. Incluya el número del código de error, el día y la hora en que lo recibió."
                    mensage3 = ""

                Case -990102
                    mensage1 = "Error # " + number
                    mensage2 = "Estamos confrontando problemas técnicos. Por favor, intente nuevamente. Si este mensaje de error continúa, favor de notificarlo a través de techsupport@hacienda.gobierno.pr. Incluya el número del código de error, el día y la hora en que lo recibió."
                    mensage3 = ""

                Case -990103
                    mensage1 = "Error # " + number
                    mensage2 = "Estamos confrontando problemas técnicos. Por favor, intente nuevamente. Si este mensaje de error continúa, favor de notificarlo a través de techsupport@hacienda.gobierno.pr. Incluya el número del código de error, el día y la hora en que lo recibió."
                    mensage3 = ""

                Case -990104
                    mensage1 = "Error # " + number
                    mensage2 = "Estamos confrontando problemas técnicos. Por favor, intente nuevamente. Si este mensaje de error continúa, favor de notificarlo a través de techsupport@hacienda.gobierno.pr. Incluya el número del código de error, el día y la hora en que lo recibió."
                    mensage3 = ""

                Case -990105
                    mensage1 = "Error # " + number
                    mensage2 = "Estamos confrontando problemas técnicos. Por favor, intente nuevamente. Si este mensaje de error continúa, favor de notificarlo a través de techsupport@hacienda.gobierno.pr. Incluya el número del código de error, el día y la hora en que lo recibió."
                    mensage3 = ""

                Case -990106
                    mensage1 = "Error # " + number
                    mensage2 = "Estamos confrontando problemas técnicos. Por favor, intente nuevamente. Si este mensaje de error continúa, favor de notificarlo a través de techsupport@hacienda.gobierno.pr. Incluya el número del código de error, el día y la hora en que lo recibió."
                    mensage3 = ""

                Case -990107
                    mensage1 = "Error # " + number
                    mensage2 = "Estamos confrontando problemas técnicos. Por favor, intente nuevamente. Si este mensaje de error continúa, favor de notificarlo a través de techsupport@hacienda.gobierno.pr. Incluya el número del código de error, el día y la hora en que lo recibió."
                    mensage3 = ""

                Case -990200
                    mensage1 = "Error # " + number
                    mensage2 = "Estamos confrontando problemas técnicos. Por favor, intente nuevamente. Si este mensaje de error continúa, favor de notificarlo a través de techsupport@hacienda.gobierno.pr. Incluya el número del código de error, el día y la hora en que lo recibió."
                    mensage3 = ""

                Case -990201
                    mensage1 = "Error # " + number
                    mensage2 = "Estamos confrontando problemas técnicos. Por favor, intente nuevamente. Si este mensaje de error continúa, favor de notificarlo a través de techsupport@hacienda.gobierno.pr. Incluya el número del código de error, el día y la hora en que lo recibió."
                    mensage3 = ""

                Case -990202
                    mensage1 = "Error # " + number
                    mensage2 = "Estamos confrontando problemas técnicos. Por favor, intente nuevamente. Si este mensaje de error continúa, favor de notificarlo a través de techsupport@hacienda.gobierno.pr. Incluya el número del código de error, el día y la hora en que lo recibió."
                    mensage3 = ""

                Case -990203
                    mensage1 = "Error # " + number
                    mensage2 = "Estamos confrontando problemas técnicos. Por favor, intente nuevamente. Si este mensaje de error continúa, favor de notificarlo a través de techsupport@hacienda.gobierno.pr. Incluya el número del código de error, el día y la hora en que lo recibió."
                    mensage3 = ""

                Case -990204
                    mensage1 = "Error # " + number
                    mensage2 = "Estamos confrontando problemas técnicos. Por favor, intente nuevamente. Si este mensaje de error continúa, favor de notificarlo a través de techsupport@hacienda.gobierno.pr. Incluya el número del código de error, el día y la hora en que lo recibió."
                    mensage3 = ""

                Case -990205
                    mensage1 = "Error # " + number
                    mensage2 = "Estamos confrontando problemas técnicos. Por favor, intente nuevamente. Si este mensaje de error continúa, favor de notificarlo a través de techsupport@hacienda.gobierno.pr. Incluya el número del código de error, el día y la hora en que lo recibió."
                    mensage3 = ""

                Case -990206
                    mensage1 = "Error # " + number
                    mensage2 = "Estamos confrontando problemas técnicos. Por favor, intente nuevamente. Si este mensaje de error continúa, favor de notificarlo a través de techsupport@hacienda.gobierno.pr. Incluya el número del código de error, el día y la hora en que lo recibió."
                    mensage3 = ""

                Case -990900
                    mensage1 = "Error # " + number
                    mensage2 = "Estamos confrontando problemas técnicos. Por favor, intente nuevamente. Si este mensaje de error continúa, favor de notificarlo a través de techsupport@hacienda.gobierno.pr. Incluya el número del código de error, el día y la hora en que lo recibió."
                    mensage3 = ""

            End Select
        Catch ex As Exception
            ' MsgBox is modal, so the caller continues only after the user closes it. The mensage
            ' fields keep whatever was assigned before the exception, and mensage4 stays empty.
            MsgBox(ex.Message & ex.TargetSite.ToString(), , " Tributa.org")
            ' The second argument carries only ex.Message, without the method description that the
            ' dialog appends.
            cc.trampa(1, ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' English counterpart of codigoerr1, writing the same shared fields. The two tables cover
    ''' different code sets. -222, -223, -224, -1004 to -1006, -2202 and -990900 appear only in the
    ''' Spanish table. -113, -117 and -2100 to -2102 appear only in this one. A code added to one
    ''' table is not handled by the other.
    ''' </summary>
    Public Sub codigoerrEN(ByVal number As String)
        ' As in codigoerr1, errgob is the Val result converted to Integer, and the Select compares
        ' it only against literal negative codes.
        Dim errgob As Integer

        ' This Try covers the same steps as in codigoerr1, so a code too large for an Integer ends
        ' in the same dialog and cc.trampa call.
        Try
            ' Only mensage4 is cleared before parsing; mensage1 to mensage3 are not reset, so a
            ' code missing from this table shows the previous call's text. For example, -108
            ' followed by -222 still shows "Error # -108" and the -108 message, with mensage4
            ' empty.
            mensage4 = ""
            ' Val returns a Double, which is rounded to an Integer with round-half-to-even. So
            ' "-100.6" becomes -101 and lands in Case -101, while "-100.5" becomes -100 and
            ' "-101.5" becomes -102.
            errgob = Val(number)
            ' There is no case for 0, 10 or 11 here. A zero code leaves mensage4 empty and the
            ' messages unchanged, so only codigoerr1 reports success.
            Select Case errgob

                ' The English texts carry no leading blank, so a caller that joins heading and
                ' text without a separator gets no space between them in this table.
                Case -100
                    mensage1 = "Error # " + number
                    mensage2 = "The software is not authorized for electronic filing. Please contact the software provider."
                    mensage3 = ""
                Case -101
                    mensage1 = "Error # " + number
                    mensage2 = "The user name or password is not valid."
                    mensage3 = ""
                ' -102, -107 and -127 each report an expired session in one short sentence, much
                ' shorter than the Spanish versions with their support instructions.
                Case -102
                    mensage1 = "Error # " + number
                    mensage2 = "Session has expired.."
                    mensage3 = ""
                Case -103
                    mensage1 = "Error # " + number
                    mensage2 = "Form is not certified. Please contact the software provider."
                    mensage3 = ""
                Case -104
                    mensage1 = "Error # " + number
                    mensage2 = "The software certificate has expired. Please contact the software provider."
                    mensage3 = ""
                Case -105
                    mensage1 = "Error # " + number
                    mensage2 = "The software certificate is not valid. Please contact the software provider."
                    mensage3 = ""
                Case -107
                    mensage1 = "Error # " + number
                    mensage2 = "Session has expired."
                    mensage3 = ""
                ' -108 introduces the English technical-problems text, which -900 to -902, -904,
                ' -905, -4000, -4100 and most of the -112xxx and -990xxx codes repeat unchanged.
                Case -108
                    mensage1 = "Error # " + number
                    mensage2 = "We are experiencing technical problems.Please, try again. If this error message continues, please notify it by e-mail at techsupport@hacienda.gobierno.pr. Include the error code number, the day and the time you receive it."
                    mensage3 = ""
                ' -109, -110 and -111 each keep their whole text in mensage2 and leave mensage3
                ' empty, unlike codigoerr1, which splits -110 and -111 across two fields.
                Case -109
                    mensage1 = "Error # " + number
                    mensage2 = "The 2014 taxable year refund information does not match the Treasury Department’s records. Verify the amount entered or you can contact the Department at (787) 622-0123. After selecting your language, press option 3, Individual Returns and then select option 9. Also, you can contact our Help Desk at (787) 725-4200."
                    mensage3 = ""
                Case -110
                    mensage1 = "Error # " + number
                    mensage2 = "The 2014 taxable year tax determined does not match the Treasury Department’s records. Verify the amount entered or you can contact the Department at (787) 622-0123. After selecting your language, press option 3, Individual Returns and then select option 9. Also, you can contact our Help Desk at (787) 725-4200."
                    mensage3 = ""
                Case -111
                    mensage1 = "Error # " + number
                    mensage2 = "Taxpayer SSN or name does not match the Treasury Department’s records. Verify the information entered or you can contact the Department at (787) 622-0123. After selecting your language, press option 3, Individual Returns and then select option 9. Also, you can contact our Help Desk at (787) 725-4200. "
                    mensage3 = ""
                ' Spanish callers get only the code heading for -113 or -117, because codigoerr1
                ' has no case for them.
                Case -113
                    mensage1 = "Error # " + number
                    mensage2 = "According to the Treasury Department() 's records, a tax return has already been electronically filed for the taxpayer. To validate this information, you may contact our Help Desk at (787) 725-4200."
                    mensage3 = ""
                Case -114
                    mensage1 = "Error # " + number
                    mensage2 = "Error in the payment data. Please try again."
                    mensage3 = ""
                Case -115
                    mensage1 = "Error # " + number
                    mensage2 = "We are experiencing technical problems. Please, try again. If this error message continues, please notify it by e-mail at techsupport@hacienda.gobierno.pr. Include the error code number, the day and the time you receive it."
                    mensage3 = ""
                Case -117
                    mensage1 = "Error # " + number
                    mensage2 = "The Personal Identification Number (PIN) and Social Security number do not match the Treasury Department’s records. To validate this information, you can contact the Department at (787) 622-0123. After selecting your language, press option 3, Individual Returns and then select option 9."
                    mensage3 = ""
                Case -127
                    mensage1 = "Error # " + number
                    mensage2 = "Session has expired."
                    mensage3 = ""
                Case -129
                    mensage1 = "Error # " + number
                    mensage2 = "The authentication header of the software is invalid."
                    mensage3 = ""
                Case -130
                    mensage1 = "Error # " + number
                    mensage2 = "User not registered. You must register using the Personal Identification Number (PIN) assigned by the Department or the 2014 Return information."
                    mensage3 = ""
                Case -131
                    mensage1 = "Error # " + number
                    mensage2 = "User’s social security number does not match the Taxpayer() 's social security number in the return."
                    mensage3 = ""
                Case -200
                    mensage1 = "Error # " + number
                    mensage2 = "Tax return format invalid. Please contact the software provider"
                    mensage3 = ""
                Case -201
                    mensage1 = "Error # " + number
                    mensage2 = "Invalid payment date. Payment date cannot be previous to return filing date or after April 15, 2016, except when filing is after this date in which case, the payment date must be the same as the electronic filing date."
                    mensage3 = ""
                ' -303 is the last case before the -900 group. -500, which codigoerr1 handles, has
                ' no case here, so it leaves the earlier messages in place.
                Case -303
                    mensage1 = "Error # " + number
                    mensage2 = "The routing number is invalid. Please review and correct the information and re-start the submission process."
                    mensage3 = ""


                    'no debe ser Exit sub
                Case -900
                    mensage1 = "Error # " + number
                    mensage2 = "We are experiencing technical problems.Please, try again. If this error message continues, please notify it by e-mail at techsupport@hacienda.gobierno.pr. Include the error code number, the day and the time you receive it."
                    mensage3 = ""
                Case -901
                    mensage1 = "Error # " + number
                    mensage2 = "We are experiencing technical problems.Please, try again. If this error message continues, please notify it by e-mail at techsupport@hacienda.gobierno.pr. Include the error code number, the day and the time you receive it."
                    mensage3 = ""
                ' -902 leaves mensage3 empty here, while codigoerr1 labels it "Database Error ".
                ' The same holds for -904 and -905, whose Spanish labels are also dropped.
                Case -902
                    mensage1 = "Error # " + number
                    mensage2 = "We are experiencing technical problems.Please, try again. If this error message continues, please notify it by e-mail at techsupport@hacienda.gobierno.pr. Include the error code number, the day and the time you receive it."
                    mensage3 = ""
                Case -903
                    mensage1 = "Error # " + number
                    ' mensage2 is left empty here, so for -903 the English user sees only the code
                    ' heading.
                    mensage2 = ""
                    mensage3 = ""
                Case -904
                    mensage1 = "Error # " + number
                    mensage2 = "We are experiencing technical problems.Please, try again. If this error message continues, please notify it by e-mail at techsupport@hacienda.gobierno.pr. Include the error code number, the day and the time you receive it."
                    mensage3 = ""
                Case -905
                    mensage1 = "Error # " + number
                    mensage2 = "We are experiencing technical problems.Please, try again. If this error message continues, please notify it by e-mail at techsupport@hacienda.gobierno.pr. Include the error code number, the day and the time you receive it."
                    mensage3 = ""
                ' -906 gives only a short contact request. -907 keeps its whole text in mensage2
                ' instead of splitting it across two fields as codigoerr1 does.
                Case -906
                    mensage1 = "Error # " + number
                    mensage2 = "Please contact your software provider."
                    mensage3 = ""
                Case -907
                    mensage1 = "Error # " + number
                    mensage2 = "The software version that is being sent is not the final form approved by the Treasury. Please contact the vendor of your program."
                    mensage3 = ""
                Case -1001
                    mensage1 = "Error # " + number
                    mensage2 = "We are experiencing technical problems Creating user in Colecturía Virtual. "
                    mensage3 = ""
                Case -1002
                    mensage1 = "Error # " + number
                    mensage2 = "We are experiencing technical problems.  Please, try again.  If this error message continues, please notify it by e-mail at techsupport@hacienda.gobierno.pr. Include the error code number, the day and the time you receive it."
                    ' This label matches the one in codigoerr1, so code that checks mensage3 for
                    ' it works in either language.
                    mensage3 = "CVService Login Failed"
                Case -1003
                    mensage1 = "Error # " + number
                    mensage2 = "The information required to create the Virtual Collections Office user was sent incorrectly. Please contact your program provider"
                    mensage3 = ""
                ' Only this table handles -2100 to -2102. In codigoerr1 these codes show only the
                ' code heading.
                Case -2100
                    mensage1 = "Error # " + number
                    mensage2 = "The return was received by the Department of Treasury, but the Confirmation Number cannot be provided. To obtain a copy of your return, access the Virtual Collections Office: https://colecturia.hacienda.gobierno.pr/Portal and use the registered (created) user name and password. Then select Services and Copy of Returns Filed Electronically. If you have any problems you can contact the Department at (787) 622-0123. After selecting your language, press option 3, Individual Returns and then select option 9. "
                    ' -2100 carries a label even though its message is user text. It is one of
                    ' only four codes in this table whose mensage3 is not empty; the others are
                    ' -1002, -112202 and -112203.
                    mensage3 = "XLM submitted not equal to original filed"
                ' -2101 and -2102 set identical text, so only the heading tells them apart.
                Case -2101
                    mensage1 = "Error # " + number
                    mensage2 = "The return was received by the Department of Treasury, but the Confirmation Number cannot be provided. Please contact the software provider."
                    mensage3 = ""
                Case -2102
                    mensage1 = "Error # " + number
                    mensage2 = "The return was received by the Department of Treasury, but the Confirmation Number cannot be provided. Please contact the software provider."
                    mensage3 = ""
                Case -4000
                    mensage1 = "Error # " + number
                    mensage2 = "We are experiencing technical problems.Please, try again. If this error message continues, please notify it by e-mail at techsupport@hacienda.gobierno.pr. Include the error code number, the day and the time you receive it."
                    mensage3 = ""
                Case -4100
                    mensage1 = "Error # " + number
                    mensage2 = "We are experiencing technical problems.Please, try again. If this error message continues, please notify it by e-mail at techsupport@hacienda.gobierno.pr. Include the error code number, the day and the time you receive it."
                    mensage3 = ""
                ' In this table -112100 to -112102 share one text and all leave mensage3 empty, so
                ' unlike in codigoerr1, the label does not tell them apart.
                Case -112100
                    mensage1 = "Error # " + number
                    mensage2 = "We are experiencing technical problems.Please, try again. If this error message continues, please notify it by e-mail at techsupport@hacienda.gobierno.pr. Include the error code number, the day and the time you receive it."
                    mensage3 = ""
                Case -112101
                    mensage1 = "Error # " + number
                    mensage2 = "We are experiencing technical problems.Please, try again. If this error message continues, please notify it by e-mail at techsupport@hacienda.gobierno.pr. Include the error code number, the day and the time you receive it."
                    mensage3 = ""
                Case -112102
                    mensage1 = "Error # " + number
                    mensage2 = "We are experiencing technical problems.Please, try again. If this error message continues, please notify it by e-mail at techsupport@hacienda.gobierno.pr. Include the error code number, the day and the time you receive it."
                    mensage3 = ""
                Case -112103
                    mensage1 = "Error # " + number
                    mensage2 = "Invalid Social Security number."
                    mensage3 = ""
                Case -112104
                    mensage1 = "Error # " + number
                    mensage2 = "According to the Treasury Department() 's records, a tax return hasalready been filed for the taxpayer.To validate this information, you may contact our Help Desk at (787) 725-4200."
                    mensage3 = ""
                Case -112105
                    mensage1 = "Error # " + number
                    mensage2 = "No return is shown as filed for taxable year 2014 You must file your return in paper form, visit one of our Tax Return Preparation and Orientation Centers (if eligible) or use a Specialist 's services."
                    mensage3 = ""
                ' -112201 leaves mensage3 empty, but -112202 and -112203 just below keep their
                ' labels, so the file-error pattern holds only partly in English. From -112301 on,
                ' every label is empty again.
                Case -112201
                    mensage1 = "Error # " + number
                    mensage2 = "We are experiencing technical problems.Please, try again. If this error message continues, please notify it by e-mail at techsupport@hacienda.gobierno.pr. Include the error code number, the day and the time you receive it."
                    mensage3 = ""
                Case -112202
                    mensage1 = "Error # " + number
                    mensage2 = "We are experiencing technical problems.Please, try again. If this error message continues, please notify it by e-mail at techsupport@hacienda.gobierno.pr. Include the error code number, the day and the time you receive it."
                    mensage3 = "Accessing File"
                Case -112203
                    mensage1 = "Error # " + number
                    mensage2 = "We are experiencing technical problems.Please, try again. If this error message continues, please notify it by e-mail at techsupport@hacienda.gobierno.pr. Include the error code number, the day and the time you receive it."
                    mensage3 = "Read File"
                Case -112301
                    mensage1 = "Error # " + number
                    mensage2 = "We are experiencing technical problems.Please, try again. If this error message continues, please notify it by e-mail at techsupport@hacienda.gobierno.pr. Include the error code number, the day and the time you receive it."
                    mensage3 = ""
                Case -112302
                    mensage1 = "Error # " + number
                    mensage2 = "We are experiencing technical problems.Please, try again. If this error message continues, please notify it by e-mail at techsupport@hacienda.gobierno.pr. Include the error code number, the day and the time you receive it."
                    mensage3 = ""
                Case -112303
                    mensage1 = "Error # " + number
                    mensage2 = "We are experiencing technical problems.Please, try again. If this error message continues, please notify it by e-mail at techsupport@hacienda.gobierno.pr. Include the error code number, the day and the time you receive it."
                    mensage3 = ""
                Case -112401
                    mensage1 = "Error # " + number
                    mensage2 = "We are experiencing technical problems.Please, try again. If this error message continues, please notify it by e-mail at techsupport@hacienda.gobierno.pr. Include the error code number, the day and the time you receive it."
                    mensage3 = ""
                Case -112402
                    mensage1 = "Error # " + number
                    mensage2 = "We are experiencing technical problems.Please, try again. If this error message continues, please notify it by e-mail at techsupport@hacienda.gobierno.pr. Include the error code number, the day and the time you receive it."
                    mensage3 = ""
                Case -112403
                    mensage1 = "Error # " + number
                    mensage2 = "We are experiencing technical problems.Please, try again. If this error message continues, please notify it by e-mail at techsupport@hacienda.gobierno.pr. Include the error code number, the day and the time you receive it."
                    mensage3 = ""
                ' -112501 is given in English only here, while codigoerr1 shows both languages in
                ' one string.
                Case -112501
                    mensage1 = "Error # " + number
                    mensage2 = "RPC not available. Please notify at (787) 725-4200"
                    mensage3 = ""
                Case -112601
                    mensage1 = "Error # " + number
                    mensage2 = "We are experiencing technical problems.Please, try again. If this error message continues, please notify it by e-mail at techsupport@hacienda.gobierno.pr. Include the error code number, the day and the time you receive it."
                    mensage3 = ""
                Case -112602
                    mensage1 = "Error # " + number
                    mensage2 = "We are experiencing technical problems.Please, try again. If this error message continues, please notify it by e-mail at techsupport@hacienda.gobierno.pr. Include the error code number, the day and the time you receive it."
                    mensage3 = ""
                Case -112603
                    mensage1 = "Error # " + number
                    mensage2 = "We are experiencing technical problems.Please, try again. If this error message continues, please notify it by e-mail at techsupport@hacienda.gobierno.pr. Include the error code number, the day and the time you receive it."
                    mensage3 = ""
                Case -112900
                    mensage1 = "Error # " + number
                    mensage2 = "We are experiencing technical problems.Please, try again. If this error message continues, please notify it by e-mail at techsupport@hacienda.gobierno.pr. Include the error code number, the day and the time you receive it."
                    mensage3 = ""
                Case -112901
                    mensage1 = "Error # " + number
                    mensage2 = "The Personal Identification Number (PIN) is invalid."
                    mensage3 = ""
                Case -112902
                    mensage1 = "Error # " + number
                    mensage2 = "We are experiencing technical problems.Please, try again. If this error message continues, please notify it by e-mail at techsupport@hacienda.gobierno.pr. Include the error code number, the day and the time you receive it."
                    mensage3 = ""

                Case -112903
                    mensage1 = "Error # " + number
                    mensage2 = "We are experiencing technical problems.Please, try again. If this error message continues, please notify it by e-mail at techsupport@hacienda.gobierno.pr. Include the error code number, the day and the time you receive it."
                    mensage3 = ""
                Case -112904
                    mensage1 = "Error # " + number
                    mensage2 = "We are experiencing technical problems.Please, try again. If this error message continues, please notify it by e-mail at techsupport@hacienda.gobierno.pr. Include the error code number, the day and the time you receive it."
                    mensage3 = ""
                Case -112905
                    mensage1 = "Error # " + number
                    mensage2 = "We are experiencing technical problems.Please, try again. If this error message continues, please notify it by e-mail at techsupport@hacienda.gobierno.pr. Include the error code number, the day and the time you receive it."
                    mensage3 = ""
                ' -112906 and -112907 lose their labels in this table, so only mensage2 says which
                ' PIN was already used.
                Case -112906
                    mensage1 = "Error # " + number
                    mensage2 = "The Personal Identification Number (PIN) has been used. Check if you entered the PIN correctly or call our Help Desk at (787) 725-4200."
                    mensage3 = ""
                Case -112907
                    mensage1 = "Error # " + number
                    mensage2 = "The Personal Identification Number (PIN) for the spouse has been used. Check if you entered the PIN correctly or call our Help Desk at (787) 725-4200."
                    mensage3 = ""
                ' The -990xxx cases repeat the common technical text. -990900 has no case here, so
                ' that code keeps whatever text the previous call left.
                Case -990100
                    mensage1 = "Error # " + number
                    mensage2 = "We are experiencing technical problems.Please, try again. If this error message continues, please notify it by e-mail at techsupport@hacienda.gobierno.pr. Include the error code number, the day and the time you receive it."
                    mensage3 = ""
                Case -990101
                    mensage1 = "Error # " + number
                    mensage2 = "We are experiencing technical problems.Please, try again. If this error message continues, please notify it by e-mail at techsupport@hacienda.gobierno.pr. Include the error code number, the day and the time you receive it."
                    mensage3 = ""
                Case -990102
                    mensage1 = "Error # " + number
                    mensage2 = "We are experiencing technical problems.Please, try again. If this error message continues, please notify it by e-mail at techsupport@hacienda.gobierno.pr. Include the error code number, the day and the time you receive it."
                    mensage3 = ""
                Case -990103
                    mensage1 = "Error # " + number
                    mensage2 = "We are experiencing technical problems.Please, try again. If this error message continues, please notify it by e-mail at techsupport@hacienda.gobierno.pr. Include the error code number, the day and the time you receive it."
                    mensage3 = ""
                Case -990104
                    mensage1 = "Error # " + number
                    mensage2 = "We are experiencing technical problems.Please, try again. If this error message continues, please notify it by e-mail at techsupport@hacienda.gobierno.pr. Include the error code number, the day and the time you receive it."
                    mensage3 = ""
                Case -990105
                    mensage1 = "Error # " + number
                    mensage2 = "We are experiencing technical problems.Please, try again. If this error message continues, please notify it by e-mail at techsupport@hacienda.gobierno.pr. Include the error code number, the day and the time you receive it."
                    mensage3 = ""
                Case -990106
                    mensage1 = "Error # " + number
                    mensage2 = "We are experiencing technical problems.Please, try again. If this error message continues, please notify it by e-mail at techsupport@hacienda.gobierno.pr. Include the error code number, the day and the time you receive it."
                    mensage3 = ""
                Case -990107
                    mensage1 = "Error # " + number
                    mensage2 = "We are experiencing technical problems.Please, try again. If this error message continues, please notify it by e-mail at techsupport@hacienda.gobierno.pr. Include the error code number, the day and the time you receive it."
                    mensage3 = ""
                Case -990200
                    mensage1 = "Error # " + number
                    mensage2 = "We are experiencing technical problems.Please, try again. If this error message continues, please notify it by e-mail at techsupport@hacienda.gobierno.pr. Include the error code number, the day and the time you receive it."
                    mensage3 = ""
                Case -990201
                    mensage1 = "Error # " + number
                    mensage2 = "We are experiencing technical problems.Please, try again. If this error message continues, please notify it by e-mail at techsupport@hacienda.gobierno.pr. Include the error code number, the day and the time you receive it."
                    mensage3 = ""
                Case -990202
                    mensage1 = "Error # " + number
                    mensage2 = "We are experiencing technical problems.Please, try again. If this error message continues, please notify it by e-mail at techsupport@hacienda.gobierno.pr. Include the error code number, the day and the time you receive it."
                    mensage3 = ""
                Case -990203
                    mensage1 = "Error # " + number
                    mensage2 = "We are experiencing technical problems.Please, try again. If this error message continues, please notify it by e-mail at techsupport@hacienda.gobierno.pr. Include the error code number, the day and the time you receive it."
                    mensage3 = ""
                Case -990204
                    mensage1 = "Error # " + number
                    mensage2 = "We are experiencing technical problems.Please, try again. If this error message continues, please notify it by e-mail at techsupport@hacienda.gobierno.pr. Include the error code number, the day and the time you receive it."
                    mensage3 = ""
                Case -990205
                    mensage1 = "Error # " + number
                    mensage2 = "We are experiencing technical problems.Please, try again. If this error message continues, please notify it by e-mail at techsupport@hacienda.gobierno.pr. Include the error code number, the day and the time you receive it."
                    mensage3 = ""
                Case -990206
                    mensage1 = "Error # " + number
                    mensage2 = "We are experiencing technical problems.Please, try again. If this error message continues, please notify it by e-mail at techsupport@hacienda.gobierno.pr. Include the error code number, the day and the time you receive it."
                    mensage3 = ""

            End Select
        Catch ex As Exception
            ' As in codigoerr1, the dialog shows the exception message immediately followed by the
            ' failing method's description, and execution continues only after the user closes it.
            MsgBox(ex.Message & ex.TargetSite.ToString(), , " Tributa.org")
            ' This is the same call as in codigoerr1, passing 1 and the message text alone.
            cc.trampa(1, ex.Message)
        End Try
    End Sub


End Module
