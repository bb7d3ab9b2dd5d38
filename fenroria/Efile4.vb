''' <summary>
''' Logs a taxpayer into the Hacienda web service, then writes, checks and uploads the return's XML
''' and prints the confirmation PDF. button3 starts Backgloginn, whose DoWork logs in through the
''' test or production proxy that versionpruevaHacienda picks and attaches the session header; its
''' completion shows Button7. Button7, or the test-only button2 that skips the upload, starts
''' BackgroundLarga, which fills mensage1 to mensage3, werror and respuetacrostread and calls
''' efs.guarda or efs.guarda2. Its completion copies those messages into the text boxes, prints
''' through mandaaimprimir and may open the confirmation lookup form. Timer drives an mm.ss elapsed
''' clock in Label12, and the click handlers set the shared flags werror, flaglogeado and
''' logeartruefalseno as they start a worker.
''' </summary>
Public Class Efile4
    ''' <summary>
    ''' Set True only when a login answer has ResponseCode 0 and False on any other answer or
    ''' exception; Button7 refuses to send unless both this and flaglogeado are True.
    ''' </summary>
    Private logeartruefalseno As Boolean = False
    ''' <summary>
    ''' Ticks once a second because Efile4_Load sets Interval to 1000; every action restarts it
    ''' after zeroing i1 and i2.
    ''' </summary>
    Private WithEvents Timer As New Timer()
    ''' <summary>
    ''' Two-digit text of the seconds and minutes counts. tMinute starts empty, so during the first
    ''' minute the label reads "Tiempo =.05".
    ''' </summary>
    Private tSecond As String = ""
    Private tMinute As String = ""
    ''' <summary>
    ''' i1 counts seconds from 0 to 59 and i2 counts whole minutes; handlers zero both before each
    ''' Timer.Start.
    ''' </summary>
    Private i1 As Integer = 0
    Private i2 As Integer = 0
    ''' <summary>
    ''' Set True by a good login and also by button2, which generates XML without logging in.
    ''' </summary>
    Private flaglogeado As Boolean = False
    Private WithEvents usuariologin As String
    Private WithEvents clavelogin As String
    ''' <summary>
    ''' The last code passed to codigoerr, kept as text so erroreningles can show the English
    ''' message later; LinkLabel1 appears only when it is not empty.
    ''' </summary>
    Private numeroerrorparaing As String = ""
    ''' <summary>
    ''' True means the last action failed; mandaaimprimir then shows a text summary instead of
    ''' opening a PDF.
    ''' </summary>
    Private werror As Boolean = False
    Private entr As Integer = 2
    Private numerofonkyconfig As String = "01262013026353DDD22002482wsc"
    ''' <summary>
    ''' "10" after an upload makes BackgroundLarga_RunWorkerCompleted open the confirmation lookup
    ''' form; every send resets it to "0".
    ''' </summary>
    Private WithEvents respuetacrostread As String
    ''' <summary>
    ''' Copied into efs.IBAafl on a successful upload.
    ''' </summary>
    Private IBA As String = ""
    ''' <summary>
    ''' The file name comes from the SSN in heading(28) without dashes, e.g. "123-45-6789" gives
    ''' "xlm123456789.xml". As a field initializer it runs when the form is built, so heading must
    ''' already be filled then; the workers rebuild it before each use.
    ''' </summary>
    Private outxml As String = "xlm" & heading(28).Replace("-", "") & ".xml"

    ''' <summary>
    ''' Builds the clock text from the tick count and stops itself after three minutes.
    ''' </summary>
    Private Sub Timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer.Tick

        Try
            i1 = i1 + 1
            If i1 < 10 Then
                tSecond = "0" & CStr(i1)
            Else
                tSecond = CStr(i1)
            End If

            ' The rollover is tested on the padded text: at tick 60 "60" resets seconds to "00"
            ' and raises the minutes, so the label shows "01.00" and never "00.60".
            If tSecond = "60" Then
                i1 = 0
                tSecond = "00"
                i2 = i2 + 1
                If i2 < 10 Then
                    tMinute = "0" & CStr(i2)
                Else
                    tMinute = CStr(i2)
                End If
            End If
            Label12.Text = "Tiempo =" & tMinute & "." & tSecond
            ' i2 reaches 3 at tick 180, so the label is left at "Tiempo =03.00" when the timer
            ' stops; the counters are zeroed but the text stays.
            If i2 > 2 Then
                Timer.Stop()
                i1 = 0
                i2 = 0
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Tributa ")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Test path: starts BackgroundLarga with no argument, so CBool(Nothing) in DoWork is False and
    ''' the XML is written and checked but not uploaded.
    ''' </summary>
    Private Sub button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button2.Click
        Try

            Button9.Visible = True
            respuetacrostread = "0"
            i1 = 0
            i2 = 0
            Timer.Start()
            ' botongenerarxlm True makes mandaaimprimir open the PDF without the " /p" print
            ' switch.
            botongenerarxlm = True
            flaglogeado = True
            progress.Visible = True
            progress.Maximum = 100
            progress.Value = 10
            diagnosticover()
            ' The run's time and date are stamped on efs before the worker starts, and an upload
            ' may later replace EFFechaHoradeRadicacion with the server's date.
            efs.EileHorarad = f1.horahuy
            efs.EileFechaadicional = f1.horahuy
            efs.EFFechaHoradeRadicacion = f1.fechahuy & " " & f1.horahuy
            BackgroundLarga.WorkerReportsProgress = True
            BackgroundLarga.WorkerSupportsCancellation = True
            BackgroundLarga.RunWorkerAsync()
            ' Set only after the worker has started; while it is still True, Button9's print path
            ' shows the summary box instead of a PDF.
            werror = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Tributa ")
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Login: the credentials are read and trimmed on the UI thread, because Backgloginn_DoWork
    ''' only reads usuariologin and clavelogin and must not touch the text boxes.
    ''' </summary>
    Private Sub button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles button3.Click

        Try
            Button9.Visible = True
            Button8.Visible = True
            textBox3.ForeColor = Color.Black
            TextBox4.ForeColor = Color.Black
            usuariologin = textBox1.Text.Trim
            clavelogin = textBox2.Text.Trim
            i1 = 0
            i2 = 0
            Timer.Start()
            ' Both flags are cleared so that an earlier success cannot pass Button7's check while
            ' this login is running.
            flaglogeado = False
            werror = False
            textBox3.Text = "Favor Esperar Procesando"
            ' Lets the "Favor Esperar" text paint before the worker starts.
            Application.DoEvents()
            Backgloginn.WorkerReportsProgress = True
            Backgloginn.WorkerSupportsCancellation = True
            Backgloginn.RunWorkerAsync()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Tributa ")
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Only asks Backgloginn to cancel and hides the button; RunWorkerCompleted still runs and
    ''' hides it again.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Try

            Backgloginn.CancelAsync()
            Button8.Visible = False
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Tributa ")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Prints or shows the result of the last action, depending on werror in mandaaimprimir.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        textBox3.ForeColor = Color.Black
        TextBox4.ForeColor = Color.Black
        mandaaimprimir()


    End Sub

    ''' <summary>
    ''' Records a failed service answer: keeps the code for the English link, passes it to
    ''' codigoerr1, stores it in efs.DATAD6 with the confirmation cleared, calls efs.guarda, then
    ''' shows a summary built with mensage1 and mensage2. Callers also pass text such as "11", which
    ''' VB turns into the Integer parameter.
    ''' </summary>
    Private Sub codigoerr(ByVal entr As Integer)
        Try
            numeroerrorparaing = entr.ToString
            codigoerr1(entr.ToString)
            efs.DATAD6 = entr.ToString
            efs.Eileconfirmacionnum = ""
            efs.EfileConfirmado = 0
            efs.EileFechaadicional = f1.fechahuyDD_MM_YYYY
            efs.guarda()
            ' heading(24), (23), (22) and (29) make up the name line and heading(28) the SSN,
            ' matching the labels in the text.
            Dim Resultado1 As String = "NOMBRE CONTRIBUYENTE: " & heading(24) & " " & heading(23) & " " & heading(22) & " " & heading(29) & vbCrLf
            Resultado1 = Resultado1 & "NUMERO SEGURO SOCIAL: " & heading(28) & vbCrLf
            Resultado1 = Resultado1 & "HORA: " & f1.horahuy & vbCrLf
            Resultado1 = Resultado1 & "DIA: " & efs.EileFechaadicional & vbCrLf
            Resultado1 = Resultado1 & vbCrLf
            Resultado1 = Resultado1 & mensage2
            MsgBox(Resultado1, MsgBoxStyle.OkOnly, "TAXSOFT.EXAMPLE " & mensage1)
        Catch ex As Exception
            MsgBox(ex.Message & ex.TargetSite.ToString, MsgBoxStyle.OkOnly, " taxsoft.example")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Shows the same summary as codigoerr, but only after codigoEN is called with the saved code
    ''' numeroerrorparaing; it saves nothing.
    ''' </summary>
    Private Sub erroreningles()
        Try
            codigoerrEN(numeroerrorparaing)
            Dim Resultado1 As String = "NOMBRE CONTRIBUYENTE: " & heading(24) & " " & heading(23) & " " & heading(22) & " " & heading(29) & vbCrLf
            Resultado1 = Resultado1 & "NUMERO SEGURO SOCIAL: " & heading(28) & vbCrLf
            Resultado1 = Resultado1 & "HORA: " & f1.horahuy & vbCrLf
            Resultado1 = Resultado1 & "DIA: " & efs.EileFechaadicional & vbCrLf
            Resultado1 = Resultado1 & vbCrLf
            Resultado1 = Resultado1 & mensage2
            MsgBox(Resultado1, MsgBoxStyle.OkOnly, "TAXSOFT.EXAMPLE " & mensage1)
        Catch ex As Exception
            MsgBox(ex.Message & ex.TargetSite.ToString, MsgBoxStyle.OkOnly, " taxsoft.example")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Builds the confirmation PDF object and, when the last action succeeded, generates the PDF
    ''' and opens it in Acrobat Reader; after a failure it only shows the taxpayer summary with
    ''' mensage2.
    ''' </summary>
    Private Sub mandaaimprimir()
        Try
            Dim nueva As New TributalibJas.ClassPdfConfirmacEfile
            Dim indicadormuni As Integer = 1
            nueva.Direcion_Generar_pdf = cc.DirecionDataI

            nueva.Vercionestudiantyl = True
            nueva.Servidor = Servidor
            nueva.Clientid = clienteauasarse

            ' Tipodeforma 2 and indicadormuni 1 are passed as fixed values to the PDF library.
            nueva.Tipodeforma = 2

            If (werror = True) Then
                nueva.Mensage = textBox3.Text
                nueva.Mensage2 = TextBox4.Text
                nueva.Mensage3 = mensage3
                Dim Resultado1 As String = "NOMBRE CONTRIBUYENTE: " & heading(24) & " " & heading(23) & " " & heading(22) & " " & heading(29) & vbCrLf
                Resultado1 = Resultado1 & "NUMERO SEGURO SOCIAL: " & heading(28) & vbCrLf
                Resultado1 = Resultado1 & "HORA: " & f1.horahuy & vbCrLf
                Resultado1 = Resultado1 & "DIA: " & efs.EileFechaadicional & vbCrLf
                Resultado1 = Resultado1 & vbCrLf
                Resultado1 = Resultado1 & mensage2
                MsgBox(Resultado1, MsgBoxStyle.OkOnly, "TAXSOFT.EXAMPLE " & mensage1)
                Exit Sub
            Else
                Dim abri As Boolean = False
                ' In the PDF branch the output folder set above is cleared again before
                ' Eflieconfirmado runs.
                nueva.Direcion_Generar_pdf = ""
                Dim direcwin As String = ""
                abri = nueva.Eflieconfirmado(heading, indicadormuni)
                If abri = True Then
                    Dim nombredeprograma As String = "AcroRd32.exe"
                    If werror = True Then
                        direcwin = nueva.pdf_generado
                    Else
                        ' button2 sets botongenerarxlm True and the file only opens; Button7 sets
                        ' it False, so " /p" is added and Acrobat Reader is told to print the
                        ' file.
                        If botongenerarxlm = True Then
                            direcwin = nueva.pdf_generado
                        Else
                            direcwin = " /p " & nueva.pdf_generado
                        End If
                    End If

                    Dim Launcher As New automlib.lasador_de_programas(nombredeprograma, direcwin, True, "")
                    abri = Launcher.Launch
                Else
                    ' A False from Eflieconfirmado is reported as the PDF possibly being held open
                    ' in Acrobat Reader.
                    MsgBox("Error = Es posible que el acrobat reader" & vbCrLf & " tenga el anejo " & nueva.pdf_generado & " abierto, " & vbCrLf & " verificar y intentar de nuevo.??", MsgBoxStyle.OkOnly)
                End If
            End If
        Catch ex As Exception
            ' The error text is also left in TextBox4 and passed to cc.trampa.
            TextBox4.Text = ex.Message & ex.TargetSite.ToString
            MsgBox(ex.Message & ex.TargetSite.ToString, MsgBoxStyle.OkOnly, " taxsoft.example")
            cc.trampa(1, ex.Message)
            Exit Sub
        End Try
    End Sub

    Private Sub comboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Efile4_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub


    Private Sub textBox3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles textBox3.TextChanged

    End Sub
    Private Sub textBox5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub textBox4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Runs off the UI thread. The two If blocks use the test proxy WSProcessTransactionT or the
    ''' production WSProcessTransaction, depending on versionpruevaHacienda; both send the same
    ''' vendor and user fields.
    ''' </summary>
    Private Sub Backgloginn_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles Backgloginn.DoWork
        Try
            If versionpruevaHacienda = True Then
                With SecurityT
                    .SoftwareName = nombreprograma
                    .SoftwareVendorId = TSoftwareVendorId
                    .SoftwareVendorPassword = TSoftwareVendorPassword
                    .SoftwareCertificate = TSoftwareCertificate
                    .SoftwareVersion = TSoftwareVersion
                    ' The test login sends an empty FormVersion, while production sends
                    ' TFormVersion.
                    .FormVersion = ""
                    .UserId = usuariologin.ToString
                    .UserPassword = clavelogin.ToString
                End With

                ' ResponseCode 0 means success. The ticket's session key, role, user name and type
                ' are copied into an AuthHeader set on the proxy, so later Upload calls on that
                ' proxy carry the session.
                ServiceTiketT = WSProcessTransactionT.Login(SecurityT)
                If ServiceTiketT.ResponseCode = 0 Then
                    logeartruefalseno = True
                    ObjAutHeaderT = New WebReferenceTest.AuthHeader
                    ObjAutHeaderT.SessionKey = ServiceTiketT.SessionKey
                    ObjAutHeaderT.SessionRole = ServiceTiketT.SessionRole
                    ObjAutHeaderT.UserName = ServiceTiketT.UserName
                    ObjAutHeaderT.UserType = ServiceTiketT.UserType
                    WSProcessTransactionT.AuthHeaderValue = ObjAutHeaderT
                    flaglogeado = True
                Else

                    logeartruefalseno = False
                    ' Any non-zero code goes through codigoerr, which saves it and shows the
                    ' message box from this worker thread.
                    codigoerr(ServiceTiketT.ResponseCode)
                    werror = True
                End If
            End If

            If versionpruevaHacienda = False Then
                With Security
                    .SoftwareName = nombreprograma
                    .SoftwareVendorId = TSoftwareVendorId
                    .SoftwareVendorPassword = TSoftwareVendorPassword
                    .SoftwareCertificate = TSoftwareCertificate
                    .SoftwareVersion = TSoftwareVersion
                    .FormVersion = TFormVersion
                    .UserId = usuariologin.ToString
                    .UserPassword = clavelogin.ToString
                End With


                ServiceTiket = WSProcessTransaction.Login(Security)
                If ServiceTiket.ResponseCode = 0 Then
                    logeartruefalseno = True
                    ObjAutHeader = New pr.gobierno.hacienda.hws.AuthHeader
                    ObjAutHeader.SessionKey = ServiceTiket.SessionKey
                    ObjAutHeader.SessionRole = ServiceTiket.SessionRole
                    ObjAutHeader.UserName = ServiceTiket.UserName
                    ObjAutHeader.UserType = ServiceTiket.UserType
                    WSProcessTransaction.AuthHeaderValue = ObjAutHeader
                    flaglogeado = True
                Else

                    logeartruefalseno = False
                    codigoerr(ServiceTiket.ResponseCode)
                    werror = True
                End If
            End If

        Catch ex As Exception
            ' Any exception during login is recorded as error code 11 through codigoerr, which
            ' saves the failure and shows the summary box; the login counts as failed.
            flaglogeado = False
            logeartruefalseno = False
            werror = True
            codigoerr("11")
            cc.trampa(1, ex.Message)
            Exit Sub
        End Try

    End Sub

    Private Sub Backgloginn_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles Backgloginn.ProgressChanged
    End Sub

    ''' <summary>
    ''' Back on the UI thread: stops the login clock and, on success, restarts it from zero so
    ''' Label12 counts the time since login while Button7 is offered.
    ''' </summary>
    Private Sub Backgloginn_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles Backgloginn.RunWorkerCompleted
        Try
            i1 = 0
            i2 = 0
            Timer.Stop()

            If e.Error Is Nothing Then
                If logeartruefalseno = True Then
                    textBox3.Text = ""
                    ' The text gives a two-minute deadline; the clock itself stops after the
                    ' minute count passes 2.
                    TextBox4.Text = "IMPORTANTE, PRESIONE EL BOTON AMARILLO YA QUE TIENE 2 MINUTOS PARA ENVIAR LA PLANILLA"
                    Button7.Visible = True
                    Timer.Start()
                Else
                    ' mensage1 to mensage3 hold whatever codigoerr or codigoerr1 left for the
                    ' failed code.
                    textBox3.Text = "FALLO LOGIN " & mensage1
                    TextBox4.Text = mensage2 & mensage3
                    LinkLabel1.Visible = True
                End If
            Else
                ' e.Error is set only if an exception escapes DoWork, and then the whole exception
                ' text is shown.
                MsgBox(e.Error.ToString)
            End If
            Button8.Visible = False
        Catch ex As Exception
            cc.trampa(1, ex.StackTrace)
        End Try
    End Sub

    Private Sub Label7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label7.Click
    End Sub

    Private Sub BackgroundLarga_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundLarga.ProgressChanged

    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Repeats the last recorded error's summary after codigoEN is called with its code.
        erroreningles()

    End Sub

    ''' <summary>
    ''' Test-only direct send: reads the XML that already exists and uploads it through the test
    ''' proxy, whatever versionpruevaHacienda says, on the UI thread with no timer or progress bar.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        outxml = "xlm" & heading(28).Replace("-", "") & ".xml"
        'prueba:
        fileReader = My.Computer.FileSystem.ReadAllText(outxml, System.Text.Encoding.UTF8)

        'respuesta:
        MyResponseT = WSProcessTransactionT.Upload(fileReader)
        Dim respuesta As String = ""
        ' ResponseCode is stored as text; the comparisons below with 0, -113 and -112104 rely on
        ' VB converting that text to a number.
        respuesta = MyResponseT.ResponseCode

        If respuesta = 0 Then
            efs.EileUltimomensaje = MyResponseT.ResponseMessage.ToString
            efs.Eileconfirmacionnum = MyResponseT.ReceiptNumber.ToString

            efs.EFFechaHoradeRadicacion = MyResponseT.ResponseMessage.ToString
            efs.efilefechadelserverdeaciendasinmod = MyResponseT.ResponseMessage.ToString
            Eileconfirmacionnumcaptura = MyResponseT.ReceiptNumber.ToString
            Dim strp As String = efs.EFFechaHoradeRadicacion
            ' The server message is split on "/", e.g. "03/15/2016 10:00" gives "03", "15" and
            ' "2016 10:00", and rejoins as "15/03/2016 10:00"; a message with fewer than two
            ' slashes is kept as is.
            Dim arrstr() As String = strp.Split("/")
            If arrstr.Length > 2 Then
                efs.EFFechaHoradeRadicacion = arrstr(1) & "/" & arrstr(0) & "/" & arrstr(2)
            End If

            mensage1 = "Enviada Correctamente OK"
            ' The form type here is fixed text, while BackgroundLarga_DoWork builds it from Ano.
            efs.EileTipoforma = "Planilla Hacienda 2016 - Hacienda Return 2016"
            If especialista = True Then
                efs.TipopreparadorEsp1ind2 = 1
            Else
                efs.TipopreparadorEsp1ind2 = 2
            End If

            efs.EileFechaadicional = f1.fechahuyDD_MM_YYYY
            ' EfileConfirmado is 2 when a receipt number came back and 0 when it is blank.
            If efs.Eileconfirmacionnum.Trim = "" Then
                efs.EfileConfirmado = 0
            Else
                efs.EfileConfirmado = 2
            End If
            efs.Tipodeplanilla = "2"
            efs.IBAafl = IBA
            efs.DATAD6 = ""
            efs.guarda()
            ' Runs with werror still as the previous action left it, so a True value shows the
            ' summary instead of the PDF.
            mandaaimprimir()
            Eileconfirmacioerror = "NE"
        Else
            Eileconfirmacioerror = "EE"
            efs.EfileConfirmado = 0
            efs.Tipodeplanilla = "0"
            efs.EileUltimomensaje = respuesta
            efs.guarda2()
            ' Unlike BackgroundLarga_RunWorkerCompleted, this handler does not open the lookup
            ' form itself when respuetacrostread becomes "10".
            codigoerr(respuesta)
            If respuesta = -113 Then
                respuetacrostread = "10"
            End If
            If respuesta = "10" Then
                respuetacrostread = "10"
            End If
            If respuesta = -112104 Then
                respuetacrostread = "10"
            End If
            werror = True
        End If
        ' On success mensage1 was just set; on failure it holds what codigoerr left.
        textBox3.Text = mensage1
    End Sub

    Private Sub Efile4_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Timer_Tick counts each tick as one second.
        Timer.Interval = 1000
        ' The test-only buttons: generate the XML without sending (button2) and send it directly
        ' (Button1).
        button2.Visible = muestrabotones
        Button1.Visible = muestrabotones
    End Sub

    ''' <summary>
    ''' A look at the header before the XML is written: TextBox4 lists the taxpayer values the
    ''' return and the service need and the header lacks (name, last name, SSN).
    ''' </summary>
    Private Sub diagnosticover()
        ' Checks only name, last name and SSN; the result replaces TextBox4 and stops nothing.
        Dim faltan As String = ""
        If Trim(heading(24)) = "" Then faltan &= "NOMBRE. "
        If Trim(heading(22)) = "" Then faltan &= "APELLIDO. "
        ' The SSN must have exactly nine characters once dashes are removed: "123-45-6789" passes,
        ' while "123-45-678" (eight) or an empty field is listed.
        If Replace(Trim(heading(28)), "-", "").Length <> 9 Then faltan &= "SEGURO SOCIAL. "
        If faltan = "" Then
            TextBox4.Text = "DIAGNOSTICO: DATOS DEL CONTRIBUYENTE COMPLETOS"
        Else
            TextBox4.Text = "DIAGNOSTICO, FALTA: " & faltan
        End If
    End Sub

    ''' <summary>
    ''' The yellow button: after a good login, writes the return's XML and sends it (BackgroundLarga
    ''' with True); the confirmation then prints with " /p".
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Try
            ' Both flags must be True, so a login that failed, or one still running after button3
            ' cleared them, blocks the send.
            If flaglogeado = False OrElse logeartruefalseno = False Then
                textBox3.Text = "FAVOR HACER LOGIN CONTRIBUYENTE PRIMERO"
                Exit Sub
            End If
            ' A second click while the worker runs would make RunWorkerAsync throw, so it is
            ' ignored.
            If BackgroundLarga.IsBusy Then Exit Sub
            textBox3.ForeColor = Color.Black
            TextBox4.ForeColor = Color.Black
            respuetacrostread = "0"
            ' werror and botongenerarxlm are cleared before the run, so the print after a
            ' successful upload opens with " /p".
            botongenerarxlm = False
            werror = False
            i1 = 0
            i2 = 0
            Timer.Start()
            progress.Visible = True
            textBox3.Text = "Favor Esperar Procesando"
            diagnosticover()
            efs.EileHorarad = f1.horahuy
            efs.EileFechaadicional = f1.horahuy
            efs.EFFechaHoradeRadicacion = f1.fechahuy & " " & f1.horahuy
            BackgroundLarga.WorkerReportsProgress = True
            BackgroundLarga.WorkerSupportsCancellation = True
            ' The True argument tells DoWork to upload after the XML passes the check.
            BackgroundLarga.RunWorkerAsync(True)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Tributa ")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Writes the return's XML to outxml through xL and validates it. When Button7 started the run
    ''' (e.Argument True) it uploads the file through the proxy versionpruevaHacienda picks and
    ''' records the answer as Button1_Click does. It touches no control: the completion shows the
    ''' result.
    ''' </summary>
    Private Sub BackgroundLarga_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundLarga.DoWork
        Try
            ' Rebuilt each run, so a changed SSN in heading(28) names a new file.
            outxml = "xlm" & heading(28).Replace("-", "") & ".xml"
            xL.Servidor = Servidor
            ' A False return stops the run with xL.listaqerrores as the detail; werror True keeps
            ' the print path to the summary box.
            If Not xL.Guarda_FormaLargaxlm(outxml, clienteauasarse, heading) Then
                mensage1 = "NO SE PUDO GENERAR EL XML DE LA PLANILLA"
                mensage2 = xL.listaqerrores
                mensage3 = ""
                werror = True
                Exit Sub
            End If
            ' The check's return value is not used; any text left in xL.listaqerrores counts as a
            ' failure.
            xL.Valida_FormaLargaxlm(outxml)
            If Trim(xL.listaqerrores) <> "" Then
                mensage1 = "EL XML DE LA PLANILLA TIENE ERRORES"
                mensage2 = xL.listaqerrores
                mensage3 = ""
                werror = True
                Exit Sub
            End If
            ' button2 passes no argument and CBool(Nothing) is False, so that run ends here and
            ' reports the file name; werror is not changed.
            If Not CBool(e.Argument) Then
                mensage1 = "XML GENERADO: " & outxml
                mensage2 = ""
                mensage3 = ""
                Exit Sub
            End If

            ' Uploads the text read back from the file just written, so the upload sends exactly
            ' what passed the check.
            fileReader = System.IO.File.ReadAllText(outxml, System.Text.Encoding.UTF8)
            Dim respuesta As String
            Dim mensaje As String
            Dim recibo As String
            If versionpruevaHacienda = True Then
                MyResponseT = WSProcessTransactionT.Upload(fileReader)
                respuesta = MyResponseT.ResponseCode
                mensaje = MyResponseT.ResponseMessage
                recibo = MyResponseT.ReceiptNumber
            Else
                MyResponse = WSProcessTransaction.Upload(fileReader)
                respuesta = MyResponse.ResponseCode
                mensaje = MyResponse.ResponseMessage
                recibo = MyResponse.ReceiptNumber
            End If

            ' The code is compared as trimmed text with "0", while the test below compares it with
            ' numbers.
            If Trim(respuesta) = "0" Then
                ' The service's date comes as mm/dd/yyyy and is kept as dd/mm/yyyy, as in Button1.
                efs.EileUltimomensaje = mensaje
                efs.Eileconfirmacionnum = Trim(recibo)
                efs.efilefechadelserverdeaciendasinmod = mensaje
                efs.EFFechaHoradeRadicacion = mensaje
                Eileconfirmacionnumcaptura = Trim(recibo)
                Dim arrstr() As String = Trim(mensaje).Split("/"c)
                If arrstr.Length > 2 Then
                    efs.EFFechaHoradeRadicacion = arrstr(1) & "/" & arrstr(0) & "/" & arrstr(2)
                End If
                mensage1 = "Enviada Correctamente OK"
                mensage2 = "# CONFIRMACION: " & Trim(recibo)
                mensage3 = ""
                efs.EileTipoforma = "Planilla Hacienda " & Ano & " - Hacienda Return " & Ano
                If especialista = True Then
                    efs.TipopreparadorEsp1ind2 = 1
                Else
                    efs.TipopreparadorEsp1ind2 = 2
                End If
                efs.EileFechaadicional = f1.fechahuyDD_MM_YYYY
                ' The receipt was trimmed above, so a receipt made only of spaces counts as
                ' unconfirmed.
                If efs.Eileconfirmacionnum = "" Then
                    efs.EfileConfirmado = 0
                Else
                    efs.EfileConfirmado = 2
                End If
                efs.Tipodeplanilla = "2"
                efs.IBAafl = IBA
                efs.DATAD6 = ""
                efs.guarda()
                Eileconfirmacioerror = "NE"
                werror = False
                ' BackgroundLarga_RunWorkerCompleted prints and shows the confirmation number only
                ' when Result is "enviada".
                e.Result = "enviada"
            Else
                Eileconfirmacioerror = "EE"
                efs.EfileConfirmado = 0
                efs.Tipodeplanilla = "0"
                efs.EileUltimomensaje = respuesta
                efs.guarda2()
                ' Calls codigoerr, which calls efs.guarda after efs.guarda2 and shows its message
                ' box from the worker thread.
                codigoerr(respuesta)
                ' Already filed (-113, -112104) or code 10: the completion opens the confirmation
                ' lookup.
                If respuesta = -113 OrElse respuesta = 10 OrElse respuesta = -112104 Then
                    respuetacrostread = "10"
                End If
                werror = True
            End If
        Catch ex As Exception
            ' Exceptions are caught here, so the completion normally sees e.Error as Nothing and
            ' shows these messages.
            mensage1 = "Error de comunicacion"
            mensage2 = ex.Message
            mensage3 = ""
            werror = True
            cc.trampa(1, ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' UI-thread end of a generate or send run: stops the clock, hides the progress bar, shows the
    ''' messages, then prints on success and opens the lookup form when respuetacrostread is "10".
    ''' </summary>
    Private Sub BackgroundLarga_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundLarga.RunWorkerCompleted
        Try
            Timer.Stop()
            i1 = 0
            i2 = 0
            progress.Visible = False
            Button9.Visible = True
            If e.Error IsNot Nothing Then
                mensage1 = "Error"
                mensage2 = e.Error.Message
                mensage3 = ""
            End If
            textBox3.Text = mensage1
            TextBox4.Text = mensage2 & mensage3
            ' The link appears only after a failure with a recorded code; numeroerrorparaing is
            ' never cleared, so a code from an earlier run also counts.
            LinkLabel1.Visible = werror AndAlso numeroerrorparaing <> ""
            If e.Error Is Nothing AndAlso CStr(e.Result) = "enviada" Then
                label5.Text = "# CONFIRMACION: " & efs.Eileconfirmacionnum
                label5.Visible = True
                mandaaimprimir()
            End If
            If respuetacrostread = "10" Then
                ' Queacerdespues is set to 10 before the lookup form opens, and the form shares
                ' this form's MDI parent.
                Queacerdespues = 10
                Dim Frm As New Formrecuperarconfirm2a
                Frm.MdiParent = Me.MdiParent
                Frm.Show()
            End If
        Catch ex As Exception
            cc.trampa(1, ex.Message)
        End Try
    End Sub

End Class
