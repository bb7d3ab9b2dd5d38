' Asks a tax web service for the confirmation number and filing date of a return, using the year,
' SSN, refund, balance due and payer name typed on the form. Button1_Click copies the inputs into
' form fields, starts a one-second elapsed-time clock and starts BackgroundWorker1. DoWork logs in
' as the software provider, runs the lookup, stores the result on efs and passes it to
' efs.guarda(). RunWorkerCompleted then shows texto1/texto2 and stops the clock.
' versionpruevaHacienda selects between the test-service objects (names ending in T) and the
' production ones, and the two branches mirror each other.
Imports fenroria.pr.gobierno.hacienda.hws
Imports TributalibJas
Imports automlib

Public Class Formrecuperarconfirm2a
    ''' <summary>
    ''' Two-digit strings for the clock label, built from i1 (seconds) and i2 (minutes) in
    ''' Timer_Tick.
    ''' </summary>
    Dim tSecond As String = ""
    Dim tMinute As String = ""
    ''' <summary>
    ''' A WinForms timer raises Tick on the UI thread, so Timer_Tick can write Label12 directly.
    ''' </summary>
    Private WithEvents Timer As New System.Windows.Forms.Timer
    Dim i1 As Integer = 0
    Dim i2 As Integer = 0
    ''' <summary>
    ''' Set in DoWork when the service returns an error code other than the three handled ones;
    ''' mandaaimprimir reads it to choose between showing messages and printing.
    ''' </summary>
    Dim werror As Boolean = False

    Public Sub New()
        InitializeComponent()
        ' Timer_Tick and RunWorkerCompleted have no Handles clause, so without these two hooks the
        ' clock would never advance and the result would never reach the text boxes.
        AddHandler Timer.Tick, AddressOf Timer_Tick
        AddHandler BackgroundWorker1.RunWorkerCompleted, AddressOf BackgroundWorker1_RunWorkerCompleted
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click


        Try
            ' A click while a lookup is still running is ignored, so that lookup keeps its inputs.
            If BackgroundWorker1.IsBusy Then Exit Sub

            ' Clearing these first keeps an earlier lookup's result from showing when this lookup
            ' leaves texto1/texto2 unset, for example on an unhandled error code.
            texto1 = ""
            texto2 = ""
            TextBox1.Text = ""
            TextBox2.Text = ""
            pasoano = txtYear.Text

            ' Dashes are removed before sending, so "123-45-6789" is sent as "123456789".
            pasossperso = txtSSN.Text.Replace("-", "")
            ' The amounts come from the return with thousands commas ("1,250"), which Val would
            ' stop at; blank or non-numeric text gives 0. Assigning to Integer rounds any cents.
            pasosrefond = Val(txtRefund.Text.Replace(",", ""))
            pasosdeuda = Val(txtBalDue.Text.Replace(",", ""))
            pasosnombre = txtPayerName.Text

            ' The bar is set to a fixed 10 of 100; it only goes back to 0 and is hidden in
            ' RunWorkerCompleted.
            progress.Visible = True
            progress.Maximum = 100
            progress.Value = 10

            ' The counters are reset so each lookup's clock starts from zero.
            i1 = 0
            i2 = 0
            Timer.Start()

            BackgroundWorker1.WorkerReportsProgress = True
            BackgroundWorker1.WorkerSupportsCancellation = True
            ' DoWork runs on a pool thread and reads the fields set above, so they must all be
            ' assigned before this call.
            BackgroundWorker1.RunWorkerAsync()

            Application.DoEvents()


        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' A blank confirmation number forces status 0, so printing is only attempted for a stored
        ' non-blank number with a positive status.
        If efs.Eileconfirmacionnum.Trim = "" Then
            efs.EfileConfirmado = 0
        End If
        If efs.EfileConfirmado > 0 Then
            mandaaimprimir()
        End If

    End Sub
    ''' <summary>
    ''' These fields carry the inputs from Button1_Click to DoWork, and texto1/texto2 carry the
    ''' result text back to RunWorkerCompleted.
    ''' </summary>
    Private WithEvents pasoano As String = ""
    Private WithEvents pasossperso As String = ""

    ''' <summary>
    ''' The amounts are held as Integers, so the service receives whole numbers.
    ''' </summary>
    Dim pasosrefond As Integer = 0
    Dim pasosdeuda As Integer = 0
    Private WithEvents pasosnombre As String = ""

    Private WithEvents texto1 As String = ""
    Private WithEvents texto2 As String = ""
    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork


        Try

            Dim consultahecha As Boolean = False

            Dim resultadofecha() As String
            Dim resconfirma() As String
            ' Test-service branch; the production branch below follows the same steps with the
            ' non-T objects.
            If versionpruevaHacienda Then
                With SecurityT
                    .SoftwareVendorId = TSoftwareVendorId
                    .SoftwareVendorPassword = TSoftwareVendorPassword
                    .SoftwareName = nombreprograma
                    .SoftwareCertificate = TSoftwareCertificate
                    .SoftwareVersion = ""
                    .FormVersion = ""
                    .UserId = ""
                    .UserPassword = ""
                End With

                ' A login ResponseCode of 0 means success; the session values are copied into the
                ' auth header, which must be set on the proxy before GetTaxFormConfirmationNumber
                ' is called.
                ServiceTiketT = WSProcessTransactionT.LoginSofwareProvider(SecurityT)

                If ServiceTiketT.ResponseCode = 0 Then
                    ObjAutHeaderT.SessionKey = ServiceTiketT.SessionKey
                    ObjAutHeaderT.SessionRole = ServiceTiketT.SessionRole
                    ObjAutHeaderT.UserName = ServiceTiketT.UserName
                    ObjAutHeaderT.UserType = ServiceTiketT.UserType
                    WSProcessTransactionT.AuthHeaderValue = ObjAutHeaderT

                    ' When muestrabotones is True, the exact parameters about to be sent are shown
                    ' first.
                    If muestrabotones = True Then
                        MsgBox(pasoano & "-----" & pasossperso & "-----" & pasosrefond & "-----" & pasosdeuda & "-----" & pasosnombre & "-----" & TSoftwareIdm & "-----" & tipoformaParaRecuperaT)
                    End If
                    MyResponseT = WSProcessTransactionT.GetTaxFormConfirmationNumber(pasoano, pasossperso, pasosrefond, pasosdeuda, pasosnombre, TSoftwareIdm, tipoformaParaRecuperaT)
                    consultahecha = True
                Else
                    ' On a failed login, a Response holding the login code as text is built, so
                    ' the same result handling below reports it.
                    MyResponseT = New WebReferenceTest.Response With {.ResponseCode = CStr(ServiceTiketT.ResponseCode)}
                End If
                ' Success requires a non-Nothing code whose Val is 0; Val turns "-2100" into
                ' -2100, which takes the error branch.
                If MyResponseT.ResponseCode IsNot Nothing AndAlso Val(MyResponseT.ResponseCode) = 0 Then
                    texto1 = MyResponseT.ReceiptNumber
                    efs.Eileconfirmacionnum = MyResponseT.ReceiptNumber
                    efs.EFFechaHoradeRadicacion = MyResponseT.ResponseMessage.ToString
                    efs.efilefechadelserverdeaciendasinmod = MyResponseT.ResponseMessage.ToString
                    ' The message text is split on "/" and its first two parts are swapped, so
                    ' "A/B/C rest" becomes "B/A/C rest"; with fewer than three parts it is kept as
                    ' received.
                    resultadofecha = efs.EFFechaHoradeRadicacion.Split("/"c)
                    If resultadofecha.Length > 2 Then
                        efs.EFFechaHoradeRadicacion = resultadofecha(1) & "/" & resultadofecha(0) & "/" & resultadofecha(2)
                    End If

                    texto2 = efs.EFFechaHoradeRadicacion
                    ' Queacerdespues 9 gives status 1, 10 gives 3 and 14 gives 2; any other value
                    ' leaves EfileConfirmado as it was, and a blank receipt number overrides all
                    ' of them with 0.
                    If Queacerdespues = 9 Then
                        efs.EfileConfirmado = 1
                    End If
                    If Queacerdespues = 10 Then
                        efs.EfileConfirmado = 3
                    End If
                    If Queacerdespues = 14 Then
                        efs.EfileConfirmado = 2
                    End If
                    If efs.Eileconfirmacionnum.Trim = "" Then
                        efs.EfileConfirmado = 0
                    End If
                    efs.nombreprograma = nombreprograma
                    efs.TSoftwareIdm = TSoftwareIdm
                    ' EileFechaadicional keeps only the first four characters of the third part,
                    ' so "A/B/CCCC rest" gives "B/A/CCCC".
                    If resultadofecha.Length > 2 AndAlso resultadofecha(2).Length > 4 Then
                        resultadofecha(2) = resultadofecha(2).Substring(0, 4)
                    End If
                    If resultadofecha.Length > 2 Then efs.EileFechaadicional = resultadofecha(1) & "/" & resultadofecha(0) & "/" & resultadofecha(2)
                    werror = False
                    ' werror is cleared before efs.guarda() and mandaaimprimir, so the printing
                    ' path takes its print branch rather than the message branch.
                    efs.guarda()
                    mandaaimprimir()
                Else
                    ' werror starts True and is cleared for -2100, -2101 and -2102, whose text
                    ' goes to the result boxes; any other code keeps werror True and is shown
                    ' through codigoerr1 below.
                    werror = True
                    If MyResponseT.ResponseCode = "-2100" Then
                        texto1 = "Error -2100 Al menos 1 de los parámetros enviados NO coincidió."
                        texto2 = MyResponseT.ResponseMessage

                        werror = False
                    End If
                    If MyResponseT.ResponseCode = "-2101" Then
                        texto1 = "Error -2101 la planilla del Seguro Social enviado NO se encontró."
                        texto2 = MyResponseT.ResponseMessage

                        werror = False
                    End If
                    If MyResponseT.ResponseCode = "-2102" Then
                        texto1 = "Error -2102" & MyResponseT.ReceiptNumber
                        texto2 = MyResponseT.ResponseMessage
                        werror = False
                    End If

                    ' In the test branch, only Queacerdespues 9 and 10 reset the status to 0 and
                    ' save when no confirmation number is stored.
                    If Queacerdespues = 9 Then

                        If efs.Eileconfirmacionnum = "" Then
                            efs.EfileConfirmado = 0
                            efs.guarda()
                        End If
                    End If
                    If Queacerdespues = 10 Then

                        If efs.Eileconfirmacionnum = "" Then
                            efs.EfileConfirmado = 0
                            efs.guarda()
                        End If
                    End If
                End If

                ' A Nothing code means no usable reply, so texto1 gets a connection-failure
                ' message instead of an error lookup.
                If MyResponseT.ResponseCode Is Nothing Then
                    texto1 = "La coneccion esta fallando favor intente mas tarde "
                Else
                    If werror = True Then
                        ' codigoerr1 fills mensage1, mensage2 and mensage3 for the returned code
                        ' before they are shown.
                        codigoerr1(MyResponseT.ResponseCode)
                        MsgBox(mensage1 & " " & mensage2 & " " & mensage3, , "SERVICIOFISCAL.EXAMPLE ")
                    End If
                End If

            End If

            If versionpruevaHacienda = False Then
                With Security
                    .SoftwareVendorId = TSoftwareVendorId
                    .SoftwareVendorPassword = TSoftwareVendorPassword
                    .SoftwareName = nombreprograma
                    .SoftwareCertificate = TSoftwareCertificate
                    .SoftwareVersion = ""
                    .FormVersion = ""
                    .UserId = ""
                    .UserPassword = ""
                End With
                consultahecha = False
                ServiceTiket = WSProcessTransaction.LoginSofwareProvider(Security)

                If ServiceTiket.ResponseCode = 0 Then
                    ObjAutHeader.SessionKey = ServiceTiket.SessionKey
                    ObjAutHeader.SessionRole = ServiceTiket.SessionRole
                    ObjAutHeader.UserName = ServiceTiket.UserName
                    ObjAutHeader.UserType = ServiceTiket.UserType
                    WSProcessTransaction.AuthHeaderValue = ObjAutHeader

                    ' The production call passes tipoformaParaRecupera instead of the test
                    ' form-type value.
                    MyResponse = WSProcessTransaction.GetTaxFormConfirmationNumber(pasoano, pasossperso, pasosrefond, pasosdeuda, pasosnombre, TSoftwareIdm, tipoformaParaRecupera)
                    consultahecha = True
                Else
                    MyResponse = New Response With {.ResponseCode = CStr(ServiceTiket.ResponseCode)}
                End If
                If MyResponse.ResponseCode IsNot Nothing AndAlso Val(MyResponse.ResponseCode) = 0 Then
                    texto1 = MyResponse.ReceiptNumber
                    efs.Eileconfirmacionnum = MyResponse.ReceiptNumber
                    efs.EFFechaHoradeRadicacion = MyResponse.ResponseMessage.ToString
                    efs.efilefechadelserverdeaciendasinmod = MyResponse.ResponseMessage.ToString
                    resconfirma = efs.EFFechaHoradeRadicacion.Split("/"c)
                    If resconfirma.Length > 2 Then
                        efs.EFFechaHoradeRadicacion = resconfirma(1) & "/" & resconfirma(0) & "/" & resconfirma(2)
                    End If

                    texto2 = efs.EFFechaHoradeRadicacion
                    If Queacerdespues = 9 Then
                        efs.EfileConfirmado = 1
                    End If
                    If Queacerdespues = 10 Then
                        efs.EfileConfirmado = 3
                    End If
                    If Queacerdespues = 14 Then
                        efs.EfileConfirmado = 2
                    End If
                    If efs.Eileconfirmacionnum.Trim = "" Then
                        efs.EfileConfirmado = 0
                    End If
                    efs.nombreprograma = nombreprograma
                    efs.TSoftwareIdm = TSoftwareIdm
                    If resconfirma.Length > 2 AndAlso resconfirma(2).Length > 4 Then
                        resconfirma(2) = resconfirma(2).Substring(0, 4)
                    End If
                    If resconfirma.Length > 2 Then efs.EileFechaadicional = resconfirma(1) & "/" & resconfirma(0) & "/" & resconfirma(2)
                    werror = False
                    efs.guarda()
                    mandaaimprimir()
                Else
                    werror = True
                    If MyResponse.ResponseCode = "-2100" Then
                        texto1 = "Error -2100 Al menos 1 de los parámetros enviados NO coincidió."
                        texto2 = MyResponse.ResponseMessage

                        werror = False
                    End If
                    If MyResponse.ResponseCode = "-2101" Then
                        texto1 = "Error -2101 la planilla del Seguro Social enviado NO se encontró."
                        texto2 = MyResponse.ResponseMessage
                        ' Clearing the stored number here makes the check below reset the status
                        ' to 0 and save.
                        efs.Eileconfirmacionnum = ""
                        werror = False
                    End If
                    If MyResponse.ResponseCode = "-2102" Then
                        texto1 = "Error -2102" & MyResponse.ReceiptNumber
                        texto2 = MyResponse.ResponseMessage
                        werror = False
                    End If


                    ' In the production branch this reset applies whatever Queacerdespues is.
                    If efs.Eileconfirmacionnum = "" Then
                        efs.EfileConfirmado = 0
                        efs.guarda()
                    End If

                End If

                If MyResponse.ResponseCode Is Nothing Then
                    texto1 = "La coneccion esta fallando favor intente mas tarde "
                Else
                    If werror = True Then
                        codigoerr1(MyResponse.ResponseCode)
                        MsgBox(mensage1 & " " & mensage2 & " " & mensage3, , "SERVICIOFISCAL.EXAMPLE ")
                    End If

                End If


            End If
        Catch ex As Exception
            ' Any exception in either branch, such as a failed web call, ends here; texto1 then
            ' carries a generic communication message for RunWorkerCompleted to show.
            texto1 = "Error  de comunicacion"
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' DoWork never calls ReportProgress, so this handler has nothing to update and the bar stays
    ''' at 10 until the lookup ends.
    ''' </summary>
    Private Sub BackgroundWorker1_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged

    End Sub

    Private Sub Formrecuperarconfirma_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' 1000 ms, so each tick adds one second to the clock.
        Timer.Interval = 1000
        txtYear.Text = Ano
        ' The payer name joins heading entries 24, 23, 22 and 29 with spaces; the SSN comes from
        ' entry 28.
        txtPayerName.Text = heading(24) & " " & heading(23) & " " & heading(22) & " " & heading(29)
        txtSSN.Text = heading(28)

        ' Queacerdespues 9 fills both refund and balance due; 10 fills only the refund, from a
        ' different efs field; other values leave both boxes unchanged.
        If Queacerdespues = 9 Then
            txtRefund.Text = efs.CantidadaReintNeto
            txtBalDue.Text = efs.BalancependdePago
        End If
        If Queacerdespues = 10 Then
            txtRefund.Text = efs.C65antidadaReintBruto

        End If
    End Sub

    Private Sub mandaaimprimir()
        Try
            ' Only Queacerdespues 9 produces output; for any other value this method does nothing.
            If Queacerdespues = 9 Then
                Dim estadopdf As New ClassPdfConfirmacEfile()
                estadopdf.Direcion_Generar_pdf = cc.DirecionDataI
                estadopdf.Vercionestudiantyl = True
                estadopdf.Servidor = Servidor
                estadopdf.Clientid = clienteauasarse
                ' After a service error, the messages from codigoerr1 are shown and passed to the
                ' PDF object instead of printing.
                If werror = True Then
                    estadopdf.Mensage2 = mensage2
                    estadopdf.Mensage3 = mensage3
                    MsgBox(mensage1 & " " & mensage2 & " " & mensage3, , "SERVICIOFISCAL.EXAMPLE ")
                Else
                    Dim pdf_imp As Boolean = False
                    ' Eflieconfirmado is called with an empty output path and returns True when it
                    ' produces a PDF, whose path is then read from pdf_generado.
                    estadopdf.Direcion_Generar_pdf = ""
                    Dim argumentos As String = ""
                    pdf_imp = estadopdf.Eflieconfirmado(heading, 1)

                    If pdf_imp Then
                        ' The external PDF reader is started with " /p " and the file path, which
                        ' asks it to print the file.
                        Dim nombredeprograma As String = "AcroRd32.exe"
                        If werror = True Then
                            argumentos = estadopdf.pdf_generado

                        Else
                            argumentos = " /p " & estadopdf.pdf_generado
                        End If
                        Dim programaIniciador As New lasador_de_programas(nombredeprograma, argumentos, True, "")
                        pdf_imp = programaIniciador.Launch
                    Else
                        ' A False result from Eflieconfirmado is reported as the PDF possibly
                        ' being open in the reader.
                        MsgBox("Error = Es posible que el acrobat reader" & vbCrLf & " tenga el anejo " & estadopdf.pdf_generado & " abierto, " & vbCrLf & " verificar y intentar de nuevo.??")
                    End If
                End If
            End If

        Catch ex As Exception
            ' Errors are passed to cc.trampa with code 1 instead of being raised to the caller.
            cc.trampa(1, ex.Message)
        End Try

    End Sub


    Private Sub Timer_Tick(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' i1 counts seconds and rolls over at 60 into i2; on the first run tMinute starts
            ' empty, so after 5 ticks the label reads "Tiempo =.05" and after 61 ticks "Tiempo
            ' =01.01".
            i1 = i1 + 1
            If i1 < 10 Then
                tSecond = "0" & CStr(i1)
            Else
                tSecond = CStr(i1)
            End If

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
            ' After three minutes the clock stops and the counters reset.
            If i2 > 2 Then
                Timer.Stop()
                i1 = 0
                i2 = 0
            End If
        Catch ex As Exception
            cc.trampa(1, ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Shows what DoWork left in texto1/texto2 (the confirmation number and date, or the
    ''' service's message) and resets the clock and the progress bar.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        Try
            TextBox1.Text = texto1
            TextBox2.Text = texto2
            progress.Visible = False
            progress.Value = 0
            ' The clock is stopped and reset here whether or not its three-minute limit was
            ' reached.
            Timer.Stop()
            i1 = 0
            i2 = 0
            Label12.Text = ""
        Catch ex As Exception
            cc.trampa(1, ex.Message)
        End Try
    End Sub

End Class
