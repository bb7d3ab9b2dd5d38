' Registers a taxpayer user account through a registration web service, either plainly or with a
' PIN, and then shows or prints the confirmation. Load fills the boxes from efs. Button3 or
' Button5 validate the input, set ConPinuno, and start the one-second Timer and the
' BackgroundWorker. worker_DoWork builds the request from heading and the text boxes and picks the
' test or production service objects by versionpruevaHacienda. On code 0 it stores the answer in
' mensage1 to mensage3 and efs; any other code goes to codigoerr, which sets forerrorlog.
' worker_RunWorkerCompleted shows the messages and stops the clock, and the print buttons use
' forerrorlog to choose between a text summary and a PDF opened through AcroRd32.exe.
Imports fenroria.ModuleEF
Partial Public Class efile25
    ''' <summary>
    ''' Answer from the test service; DoWork replaces it with a fresh object at the start of every
    ''' run and then with the service's reply.
    ''' </summary>
    Private WithEvents respoT As New WebReferenceTest.Response
    ''' <summary>
    ''' Same role for the production service, used when versionpruevaHacienda is False.
    ''' </summary>
    Private WithEvents respo As New pr.gobierno.hacienda.hws.Response
    ''' <summary>
    ''' Windows Forms timer whose Tick runs on the UI thread and drives the elapsed-time label; both
    ''' start buttons start it, and RunWorkerCompleted, codigoerr and the three-minute limit in
    ''' Timer_Tick stop it.
    ''' </summary>
    Private WithEvents Timer As New Timer
    ''' <summary>
    ''' Chooses the request DoWork sends: Button3 sets 0 for plain registration and Button5 sets 1
    ''' for PIN registration; the value stays until the next click.
    ''' </summary>
    Private ConPinuno As Integer = 0
    Private EventHandlerList As New ArrayList
    ''' <summary>
    ''' Set True by codigoerr when a run fails and reset to False at the start of each DoWork run;
    ''' mandaaimprimir reads it to show a text summary instead of building the PDF.
    ''' </summary>
    Private forerrorlog As Boolean = False
    ''' <summary>
    ''' Appended to mensage3 for the PDF's third message.
    ''' </summary>
    Dim mensageadicional As String
    Dim tSecond As String = ""
    Dim tMinute As String = ""
    ''' <summary>
    ''' i1 counts seconds and i2 counts minutes for Timer_Tick; RunWorkerCompleted sets both back to
    ''' 0 after each run.
    ''' </summary>
    Dim i1 As Integer = 0
    Dim i2 As Integer = 0
    ''' <summary>
    ''' Enables progress and cancellation on the worker before either start button can use it, hides
    ''' the print button until a successful registration, and fills the boxes with the values last
    ''' saved in efs.
    ''' </summary>
    Private Sub efile25_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        worker.WorkerReportsProgress = True
        worker.WorkerSupportsCancellation = True
        Button9.Visible = False

        ' 1000 ms, so each Tick adds one second in Timer_Tick.
        Timer.Interval = 1000
        textBox1.Text = efs.USUARIO
        textBox2.Text = efs.PALABRA_CLAVE
        textBox3.Text = efs.Contrasena2
        TextBox7.Text = efs.Pinfamoso
        TextBox8.Text = efs.Deternmianoprev
        TextBox9.Text = efs.Reintegroprevio

    End Sub


    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        ' Opens firmaelectronica under the same MDI parent before this form closes, so the user
        ' stays inside the main window.
        Dim Frmfirma As New firmaelectronica
        Frmfirma.MdiParent = Me.MdiParent

        Frmfirma.Show()
        Me.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Clears the saved user name and both passwords in efs before closing; Close then raises
        ' efile25_FormClosing, which copies the box contents into efs and calls efs.guarda.
        efs.USUARIO = ""
        efs.PALABRA_CLAVE = ""
        efs.Contrasena2 = ""
        ' CancelAsync only raises the worker's cancellation flag; it does not interrupt a web
        ' service call already in progress.
        worker.CancelAsync()

        Me.Close()
    End Sub
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Try
            ' Every check runs, so one click can show several messages; sequirr stays True only if
            ' all required boxes are filled.
            Dim sequirr As Boolean = True
            If textBox2.Text = "" Then

                MsgBox("No Palabra clave.")
                sequirr = False
            End If

            If TextBox8.Text = "" Then

                MsgBox("Falta CONTRIBUCION ANO PREVIO.")
                sequirr = False
            End If

            ' The prior-year refund amount is required only when the refund box is ticked;
            ' TextBox9_Leave ticks it whenever that box has text.
            If CheckBox1.Checked Then
                If TextBox9.Text = "" Then

                    MsgBox("Falta REINTEGRO ANO PREVIO.")
                    sequirr = False
                End If
            End If

            If TextBox10.Text = "" Then

                MsgBox("FALTA PREGUNTA SECRETA.")
                sequirr = False
            End If

            ' ConPinuno 0 sends DoWork down the CitizenRegistration path. If the worker is still
            ' busy, RunWorkerAsync throws InvalidOperationException and the Catch passes its
            ' message to cc.trampa.
            If sequirr Then
                TextBox4.Text = "Esperando."
                efs.USUARIO = textBox1.Text
                efs.PALABRA_CLAVE = textBox2.Text
                ConPinuno = 0
                Timer.Start()
                progress.Visible = True
                progress.Maximum = 100
                progress.Value = 0
                worker.RunWorkerAsync()
            End If
        Catch ex As Exception
            cc.trampa(1, ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Presents the outcome of the last run: ii 1 prints the confirmation PDF and ii 2 opens it for
    ''' viewing.
    ''' </summary>
    Private Sub mandaaimprimir(ii As Integer)
        Try
            Dim pfile As New TributalibJas.ClassPdfConfirmacEfile
            ' After a failed run no PDF is built; a box shows the name parts heading(24),
            ' heading(23), heading(22) and heading(29), heading(28), the time, the date codigoerr
            ' saved and mensage2, titled with mensage1.
            If forerrorlog Then
                Dim mensaje = "NOMBRE CONTRIBUYENTE: " & heading(24) & " " & heading(23) & " " & heading(22) & " " & heading(29) & vbCrLf
                mensaje &= "NUMERO SEGURO SOCIAL: " & heading(28) & vbCrLf
                mensaje &= "HORA: " & f1.horahuy() & vbCrLf
                mensaje &= "DIA: " & efs.EileFechaadicional & vbCrLf
                mensaje &= mensage2
                MsgBox(mensaje, MsgBoxStyle.OkOnly, "EJEMPLOSOFT.EXAMPLE " & mensage1)

            Else
                pfile.Direcion_Generar_pdf = cc.DirecionDataI
                pfile.Vercionestudiantyl = True
                pfile.Servidor = Servidor
                pfile.Clientid = clienteauasarse
                pfile.versionprueva = versionpruevaHacienda
                pfile.Mensage = mensage1
                pfile.Mensage2 = mensage2
                pfile.Mensage3 = mensage3 & mensageadicional
                pfile.Pregunta = TextBox10.Text
                pfile.Contesta = TextBox11.Text
                Dim res As Boolean = False
                pfile.Direcion_Generar_pdf = ""
                Dim par As String = ""
                ' Eflieconfirmado builds the confirmation from heading and the messages set above
                ' and reports success; pdf_generado is then handed to the reader as the file.
                res = pfile.Eflieconfirmado(heading, 2)
                If res Then
                    ' ii picks the reader arguments: 2 passes the PDF path to open it, and 1
                    ' passes "/p" plus the path so the reader prints it; any other value starts
                    ' the reader with no file.
                    Dim aplica As String = "AcroRd32.exe"
                    If ii = 2 Then
                        par = pfile.pdf_generado

                    End If

                    If ii = 1 Then
                        par = " /p " & pfile.pdf_generado

                    End If


                    ' Starts AcroRd32.exe with the arguments chosen above.
                    Dim programaIniciador As New automlib.lasador_de_programas(aplica, par, True, "")

                    res = programaIniciador.Launch()
                Else
                    MsgBox("Error = Es posible que el acrobat reader" & vbCrLf & " tenga el anejo " & pfile.pdf_generado & " abierto, " & vbCrLf & " verificar y intentar de nuevo.??")

                End If

            End If

        Catch ex As Exception
            ' Any exception while building or launching ends here with the connection warning, and
            ' its message is passed to cc.trampa.
            MsgBox("CONEXION AL INTERNET INTERMITENTE. VERIFIQUE SU CONEXION O APAGUE Y PRENDA SU MODEM.", MsgBoxStyle.OkOnly, " Ejemplosoft.example")
            cc.trampa(1, ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Hidden on load and made visible by worker_RunWorkerCompleted only when the service returned
    ''' code 0; prints the confirmation.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        mandaaimprimir(1)

    End Sub
    ''' <summary>
    ''' Opens the confirmation PDF, or the error summary after a failed run.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        mandaaimprimir(2)
    End Sub
    ''' <summary>
    ''' Records a service error: marks the run as failed for mandaaimprimir and hands the code as
    ''' text to codigoerr1. It then stops the clock and saves the code in efs.DATAD6, with the
    ''' confirmation number cleared, EfileConfirmado set to 0 and the date string from
    ''' f1.fechahuyDD_MM_YYYY, before efs.guarda. worker_DoWork calls it for every non-zero
    ''' ResponseCode and with 11 for exceptions.
    ''' </summary>
    Private Sub codigoerr(entr As Integer)
        Try
            forerrorlog = True
            codigoerr1(entr.ToString)
            Timer.Stop()
            efs.DATAD6 = entr.ToString
            efs.Eileconfirmacionnum = ""
            efs.EfileConfirmado = 0
            efs.EileFechaadicional = f1.fechahuyDD_MM_YYYY()
            efs.guarda()
            ' Only code -222 shows the taxpayer summary at once; other codes reach the user
            ' through the text boxes when the worker completes.
            If entr = -222 Then
                Dim mensaje = "NOMBRE CONTRIBUYENTE: " & heading(24) & " " & heading(23) & " " & heading(22) & " " & heading(29) & vbCrLf
                mensaje &= "NUMERO SEGURO SOCIAL: " & heading(28) & vbCrLf
                mensaje &= "HORA: " & f1.horahuy() & vbCrLf
                mensaje &= "DIA: " & efs.EileFechaadicional & vbCrLf
                mensaje &= vbCrLf
                mensaje &= mensage2
                MsgBox(mensaje, MsgBoxStyle.OkOnly, "EJEMPLOSOFT.EXAMPLE " & mensage1)
            End If
        Catch ex As Exception
            MsgBox("CONEXION AL INTERNET INTERMITENTE. VERIFIQUE SU CONEXION O APAGUE Y PRENDA SU MODEM.", MsgBoxStyle.OkOnly, " Ejemplosoft.example")
            cc.trampa(1, ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Runs on every close, including through Button1 and Button2, and copies user name, both
    ''' passwords, PIN, prior-year contribution and refund into efs before saving. These go into
    ''' Nombreusuario and Contrasena, while the start buttons write USUARIO and PALABRA_CLAVE.
    ''' </summary>
    Private Sub efile25_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            efs.Nombreusuario = textBox1.Text
            efs.Contrasena = textBox2.Text
            efs.Contrasena2 = textBox3.Text
            efs.Pinfamoso = TextBox7.Text
            efs.Deternmianoprev = TextBox8.Text
            efs.Reintegroprevio = TextBox9.Text
            efs.guarda()
        Catch ex As Exception
            MsgBox("CONEXION AL INTERNET INTERMITENTE. VERIFIQUE SU CONEXION O APAGUE Y PRENDA SU MODEM.", MsgBoxStyle.OkOnly, "Ejemplosoft ")
        End Try
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Try

            ' Unlike Button3, this saves user, password and PIN with efs.guarda before checking
            ' anything, so they are kept even if the checks below stop the registration.
            TextBox4.Text = "Esperando. Si Tarda mas de 2 minutos fallo"
            efs.USUARIO = textBox1.Text
            efs.PALABRA_CLAVE = textBox2.Text
            efs.Pinfamoso = TextBox7.Text
            efs.guarda()
            If textBox2.Text = "" Then

                MsgBox("No Palabra clave.")
                TextBox4.Text = ""
            Else
                ' This button is hidden in the designer. It saves the typed values first, then
                ' sends a PIN registration only when both password boxes match.
                If textBox2.Text = textBox3.Text Then
                    ' DoEvents lets the form repaint the waiting text before the worker starts.
                    ' ConPinuno 1 then sends DoWork down the CitizenPINRegistration path, and
                    ' Button3 is hidden so a plain registration cannot be started alongside it.
                    Application.DoEvents()
                    ConPinuno = 1
                    Button3.Visible = False

                    progress.Visible = True
                    progress.Maximum = 100
                    progress.Value = 0
                    Timer.Start()
                    worker.RunWorkerAsync()
                Else
                    MsgBox("Clave Escrita incorrectamente.")
                End If
            End If
        Catch ex As Exception
            ' On an exception the clock label is cleared and the counters are reset, so the next
            ' attempt starts at zero.
            Label12.Text = ""
            Timer.Stop()
            i1 = 0
            i2 = 0
            MsgBox("CONEXION AL INTERNET INTERMITENTE. VERIFIQUE SU CONEXION O APAGUE Y PRENDA SU MODEM.", MsgBoxStyle.OkOnly, "Ejemplosoft ")
        End Try
    End Sub

    ''' <summary>
    ''' This handler, the other TextBox7 handlers and Timer_Disposed have empty bodies; they are
    ''' wired by Handles but change nothing.
    ''' </summary>
    Private Sub TextBox7_Leave(sender As Object, e As EventArgs) Handles TextBox7.Leave

    End Sub

    Private Sub TextBox7_KeyUp(sender As Object, e As KeyEventArgs) Handles TextBox7.KeyUp

    End Sub

    Private Sub Timer_Disposed(sender As Object, e As EventArgs) Handles Timer.Disposed

    End Sub

    ''' <summary>
    ''' Advances the clock by one second. When i1 reaches 60 it goes back to 00 and i2 gains a
    ''' minute, so after 125 ticks i2 is 2, i1 is 5 and the label reads "Tiempo =02.05". Before the
    ''' first minute tMinute is "", so five ticks give "Tiempo =.05".
    ''' </summary>
    Private Sub Timer_Tick(sender As Object, e As EventArgs) Handles Timer.Tick
        Try
            i1 += 1
            If i1 < 10 Then
                tSecond = "0" & i1.ToString
            Else
                tSecond = i1.ToString
            End If

            If tSecond = "60" Then
                i1 = 0
                tSecond = "00"
                i2 += 1
                If i2 < 10 Then
                    tMinute = "0" & i2
                Else
                    tMinute = i2.ToString
                End If
            End If
            Label12.Text = "Tiempo =" & tMinute & "." & tSecond
            ' The limit is crossed when i2 becomes 3, at the 180th tick. The message can appear
            ' while the request is still running, and only the clock is stopped and reset here.
            If i2 > 2 Then
                MsgBox("Transmicion mui larga Error " & tMinute & tSecond)
                Timer.Stop()

                i1 = 0
                i2 = 0


            End If
        Catch ex As Exception
            Timer.Stop()
            Label12.Text = ""
            MsgBox("CONEXION AL INTERNET INTERMITENTE. VERIFIQUE SU CONEXION O APAGUE Y PRENDA SU MODEM.", MsgBoxStyle.OkOnly, "Ejemplosoft ")
        End Try
    End Sub

    Private Sub TextBox7_Validated(sender As Object, e As EventArgs) Handles TextBox7.Validated

    End Sub

    Private Sub TextBox7_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles TextBox7.Validating

    End Sub

    Private Sub TextBox7_TextChanged(sender As Object, e As EventArgs) Handles TextBox7.TextChanged

    End Sub


    ''' <summary>
    ''' Runs the registration call off the UI thread; Load enables progress and cancellation, and
    ''' Button3 or Button5 start it.
    ''' </summary>
    Private WithEvents worker As New System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' Builds and sends one registration request. versionpruevaHacienda selects the test objects
    ''' (the names ending in T) or the production ones, and ConPinuno selects PIN registration or
    ''' plain registration with the prior-year figures. On ResponseCode 0 it stores the reply in
    ''' mensage1 to mensage3 and the user, password and receipt number in efs. Any other code goes
    ''' to codigoerr, and this method does not assign mensage1 to mensage3 on that path.
    ''' </summary>
    Private Sub worker_DoWork(sender As Object, e As ComponentModel.DoWorkEventArgs) Handles worker.DoWork
        Try

            Dim worker1 As System.ComponentModel.BackgroundWorker
            worker1 = CType(sender, System.ComponentModel.BackgroundWorker)
            ' Progress steps are fixed: 10 at start, 50 just before the call and 90 after a
            ' successful PIN registration; worker_ProgressChanged copies them to the bar.
            worker1.ReportProgress(10)
            ' Fresh response objects and a cleared forerrorlog keep an earlier run's answer or
            ' error flag from carrying over into this one.
            respo = New pr.gobierno.hacienda.hws.Response
            respoT = New WebReferenceTest.Response
            forerrorlog = False
            Select Case versionpruevaHacienda

                Case True
                    If ConPinuno = 1 Then
                        userpininfoT.SecurityQuestion = TextBox10.Text
                        userpininfoT.SecurityQuestionAnswer = TextBox11.Text
                        userpininfoT.Name = heading(24).Trim
                        userpininfoT.LastName = heading(22)
                        userpininfoT.SecondLastName = heading(29)
                        ' The social security number from heading(28) is sent with its dashes
                        ' removed, as both SocialSecurity and TaxPayerSSNo; heading(46) goes out
                        ' the same way as SpouseSSNo.
                        userpininfoT.SocialSecurity = heading(28).Replace("-", "")
                        userpininfoT.TaxPayerSSNo = heading(28).Replace("-", "")
                        userpininfoT.SpouseSSNo = heading(46).Replace("-", "")
                        userpininfoT.UserName = textBox1.Text
                        userpininfoT.Password = textBox2.Text

                        userpininfoT.HomeLine1 = heading(7)
                        userpininfoT.HomeLine1 = heading(7)
                        userpininfoT.HomeLine2 = heading(8)
                        userpininfoT.HomeCity = heading(75)
                        userpininfoT.HomeState = heading(77)
                        userpininfoT.HomeZip5 = heading(3)
                        userpininfoT.HomeZip4 = heading(84)

                        userpininfoT.PostalLine1 = heading(4)
                        userpininfoT.PostalLine2 = heading(5)
                        userpininfoT.PostalCity = heading(76)
                        userpininfoT.PostalState = heading(74)
                        userpininfoT.PostalZip5 = heading(6)
                        userpininfoT.PostalZip4 = heading(83)


                        ' Phone is the two heading parts joined with a dash. When both parts are
                        ' empty the join is just "-", which is sent as an empty string instead;
                        ' Fax follows the same rule.
                        Dim pp As String = heading(1) & "-" & heading(25)
                        If pp = "-" Then pp = ""

                        userpininfoT.Phone = pp

                        pp = heading(2) & "-" & heading(26)
                        If pp = "-" Then pp = ""

                        userpininfoT.Fax = pp

                        userpininfoT.Email = heading(27)
                        userpininfoT.SoftwareVendorId = TSoftwareVendorId
                        userpininfoT.SoftwareVendorPassword = TSoftwareVendorPassword
                        userpininfoT.SoftwareCertificate = TSoftwareCertificate
                        userpininfoT.PIN = TextBox7.Text.Trim
                        userpininfoT.UserType = "TaxPayer"
                        worker1.ReportProgress(50)
                        respoT = WSProcessTransactionT.CitizenPINRegistration(userpininfoT)
                        ' Code 0 means success; the code itself goes to mensage1 so
                        ' worker_RunWorkerCompleted can turn "0" into the success text and reveal
                        ' the print button.
                        If respoT.ResponseCode = 0 Then
                            mensage1 = respoT.ResponseCode
                            mensage2 = respoT.ResponseMessage
                            mensage3 = respoT.ReceiptNumber
                            efs.USUARIO = textBox1.Text
                            efs.PALABRA_CLAVE = textBox2.Text
                            efs.ConfirmaElUsUario = respoT.ReceiptNumber
                            efs.guarda()
                            If Not e.Cancel Then
                                e.Result = "Successful"

                            End If
                            worker1.ReportProgress(90)
                            ' Exit Sub is needed here: without it, control would fall out of the
                            ' If and also run the plain test registration below within this same
                            ' Case.
                            Exit Sub
                        Else

                            ' Exit Sub after codigoerr likewise keeps the plain registration below
                            ' from running after a failed PIN registration.
                            codigoerr(respoT.ResponseCode)
                            Exit Sub

                        End If

                    End If
                    ' Plain registration on the test service, reached only when ConPinuno is 0.
                    usuarioT.SecurityQuestion = TextBox10.Text
                    usuarioT.SecurityQuestionAnswer = TextBox11.Text
                    usuarioT.Name = heading(24).Trim
                    usuarioT.LastName = heading(22)
                    usuarioT.SecondLastName = heading(29)
                    usuarioT.SocialSecurity = heading(28).Replace("-", "")
                    usuarioT.UserName = textBox1.Text
                    usuarioT.Password = textBox2.Text

                    usuarioT.HomeLine1 = heading(7)
                    usuarioT.HomeLine1 = heading(7)
                    usuarioT.HomeLine2 = heading(8)
                    usuarioT.HomeCity = heading(75)

                    usuarioT.HomeZip5 = heading(3)
                    usuarioT.HomeZip4 = heading(84)

                    usuarioT.PostalLine1 = heading(4)
                    usuarioT.PostalLine2 = heading(5)
                    usuarioT.PostalCity = heading(76)
                    usuarioT.PostalState = heading(74)
                    usuarioT.PostalZip5 = heading(6)
                    usuarioT.PostalZip4 = heading(83)

                    ' In this branch phone and fax are joined with a slash and sent even when both
                    ' parts are empty.
                    usuarioT.Phone = heading(1) & "/" & heading(25)
                    usuarioT.Fax = heading(2) & "/" & heading(26)
                    usuarioT.Email = heading(27)
                    usuarioT.SoftwareVendorId = TSoftwareVendorId
                    usuarioT.SoftwareVendorPassword = TSoftwareVendorPassword
                    usuarioT.SoftwareCertificate = TSoftwareCertificate
                    usuarioT.Refund = CheckBox1.Checked
                    ' Val reads the leading number of the box, so "350.75" gives 350.75 and an
                    ' empty box gives 0. The Double is converted to Decimal for TaxDetermined, and
                    ' RefundAmount is handled the same way.
                    Dim pb As Double = Val(TextBox8.Text)
                    usuarioT.TaxDetermined = CType(pb, Decimal)


                    pb = Val(TextBox9.Text)
                    usuarioT.RefundAmount = CType(pb, Decimal)
                    worker1.ReportProgress(50)
                    respoT = WSProcessTransactionT.CitizenRegistration(usuarioT)
                    If respoT.ResponseCode = 0 Then
                        mensage1 = respoT.ResponseCode
                        mensage2 = respoT.ResponseMessage
                        mensage3 = respoT.ReceiptNumber

                        efs.USUARIO = textBox1.Text
                        efs.PALABRA_CLAVE = textBox2.Text
                        efs.ConfirmaElUsUario = respoT.ReceiptNumber


                        efs.guarda()
                    Else

                        codigoerr(respoT.ResponseCode)
                        Exit Sub

                    End If
                ' Production service: it sends the same requests as the test branch, but here the
                ' PIN and plain paths are If/Else, so no Exit Sub is needed. On success efs.DATAD6
                ' is also cleared, removing a code an earlier codigoerr saved.
                Case False

                    If ConPinuno = 1 Then
                        userpininfo.SecurityQuestion = TextBox10.Text
                        userpininfo.SecurityQuestionAnswer = TextBox11.Text
                        userpininfo.Name = heading(24).Trim
                        userpininfo.LastName = heading(22)
                        userpininfo.SecondLastName = heading(29)
                        userpininfo.SocialSecurity = heading(28).Replace("-", "")
                        userpininfo.TaxPayerSSNo = heading(28).Replace("-", "")
                        userpininfo.SpouseSSNo = heading(46).Replace("-", "")
                        userpininfo.UserName = textBox1.Text
                        userpininfo.Password = textBox2.Text

                        userpininfo.HomeLine1 = heading(7)
                        userpininfo.HomeLine1 = heading(7)
                        userpininfo.HomeLine2 = heading(8)
                        userpininfo.HomeCity = heading(75)
                        userpininfo.HomeState = heading(77)
                        userpininfo.HomeZip5 = heading(3)
                        userpininfo.HomeZip4 = heading(84)

                        userpininfo.PostalLine1 = heading(4)
                        userpininfo.PostalLine2 = heading(5)
                        userpininfo.PostalCity = heading(76)
                        userpininfo.PostalState = heading(74)
                        userpininfo.PostalZip5 = heading(6)
                        userpininfo.PostalZip4 = heading(83)


                        Dim pp As String = heading(1) & "-" & heading(25)
                        If pp = "-" Then pp = ""

                        userpininfo.Phone = pp

                        pp = heading(2) & "-" & heading(26)
                        If pp = "-" Then pp = ""

                        userpininfo.Fax = pp

                        userpininfo.Email = heading(27)
                        userpininfo.SoftwareVendorId = TSoftwareVendorId
                        userpininfo.SoftwareVendorPassword = TSoftwareVendorPassword
                        userpininfo.SoftwareCertificate = TSoftwareCertificate
                        userpininfo.PIN = TextBox7.Text.Trim
                        userpininfo.UserType = "TaxPayer"
                        worker1.ReportProgress(50)
                        respo = WSProcessTransaction.CitizenPINRegistration(userpininfo)
                        If respo.ResponseCode = 0 Then
                            mensage1 = respo.ResponseCode
                            mensage2 = respo.ResponseMessage
                            mensage3 = respo.ReceiptNumber
                            efs.USUARIO = textBox1.Text
                            efs.PALABRA_CLAVE = textBox2.Text
                            efs.ConfirmaElUsUario = respo.ReceiptNumber
                            efs.DATAD6 = ""
                            efs.guarda()
                            If Not e.Cancel Then
                                e.Result = "Successful"

                            End If
                            worker1.ReportProgress(90)
                        Else

                            codigoerr(respo.ResponseCode)
                        End If

                    Else
                        usuario.SecurityQuestion = TextBox10.Text
                        usuario.SecurityQuestionAnswer = TextBox11.Text
                        usuario.Name = heading(24).Trim
                        usuario.LastName = heading(22)
                        usuario.SecondLastName = heading(29)
                        usuario.SocialSecurity = heading(28).Replace("-", "")
                        usuario.UserName = textBox1.Text
                        usuario.Password = textBox2.Text

                        usuario.HomeLine1 = heading(7)
                        usuario.HomeLine1 = heading(7)
                        usuario.HomeLine2 = heading(8)
                        usuario.HomeCity = heading(75)
                        usuario.HomeZip5 = heading(3)
                        usuario.HomeZip4 = heading(84)

                        usuario.PostalLine1 = heading(4)
                        usuario.PostalLine2 = heading(5)
                        usuario.PostalCity = heading(76)
                        usuario.PostalState = heading(74)
                        usuario.PostalZip5 = heading(6)
                        usuario.PostalZip4 = heading(83)

                        ' Here phone and fax use a dash and are sent as "-" when both parts are
                        ' empty.
                        usuario.Phone = heading(1) & "-" & heading(25)
                        usuario.Fax = heading(2) & "-" & heading(26)
                        usuario.Email = heading(27)
                        usuario.SoftwareVendorId = TSoftwareVendorId
                        usuario.SoftwareVendorPassword = TSoftwareVendorPassword
                        usuario.SoftwareCertificate = TSoftwareCertificate
                        usuario.Refund = CheckBox1.Checked
                        Dim pb As Double = Val(TextBox8.Text)
                        usuario.TaxDetermined = CType(pb, Decimal)


                        pb = Val(TextBox9.Text)
                        usuario.RefundAmount = CType(pb, Decimal)
                        worker1.ReportProgress(50)
                        respo = WSProcessTransaction.CitizenRegistration(usuario)
                        If respo.ResponseCode = 0 Then
                            mensage1 = respo.ResponseCode
                            mensage2 = respo.ResponseMessage
                            mensage3 = respo.ReceiptNumber
                            efs.USUARIO = textBox1.Text
                            efs.PALABRA_CLAVE = textBox2.Text
                            efs.ConfirmaElUsUario = respo.ReceiptNumber
                            efs.DATAD6 = ""
                            efs.guarda()
                        Else
                            ' The clock is stopped and reset here before codigoerr records the
                            ' code.
                            Timer.Stop()
                            i1 = 0
                            i2 = 0
                            codigoerr(respo.ResponseCode)
                        End If
                    End If

            End Select
        Catch ex As Exception
            ' Exceptions from the call end here: they are logged and recorded as code 11, so
            ' RunWorkerCompleted shows a failed connection.
            Timer.Stop()
            i1 = 0
            i2 = 0
            codigoerr(11)
            cc.trampa(1, ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' BackgroundWorker raises ProgressChanged on the thread that started it, so the bar can be set
    ''' directly.
    ''' </summary>
    Private Sub worker_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles worker.ProgressChanged
        progress.Value = e.ProgressPercentage
    End Sub
    ''' <summary>
    ''' Runs on the UI thread after DoWork returns, on success and failure alike, because DoWork
    ''' catches its own exceptions. A mensage1 of "0" is replaced by the success text and reveals
    ''' Button9; any other contents of mensage1 to mensage3 are shown as they are.
    ''' </summary>
    Private Sub worker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles worker.RunWorkerCompleted
        Try
            If mensage1 = "0" Then
                mensage1 = "EL USUARIO HA SIDO REGISTRADO EXITOSAMENTE"
                Button9.Visible = True
            End If
            TextBox4.Text = mensage1
            TextBox5.Text = mensage2
            TextBox6.Text = mensage3
            progress.Visible = False
            progress.Value = 0
            ' Clears the clock label and resets the counters so the next run starts at zero.
            Label12.Text = ""
            Timer.Stop()
            i1 = 0
            i2 = 0
        Catch ex As Exception
            MsgBox("CONEXION AL INTERNET INTERMITENTE. VERIFIQUE SU CONEXION O APAGUE Y PRENDA SU MODEM.", MsgBoxStyle.OkOnly, "Ejemplosoft ")
        End Try
    End Sub


    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        ' Shows both password boxes as plain text; Button7 masks them again.
        textBox2.UseSystemPasswordChar = False
        textBox3.UseSystemPasswordChar = False
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        textBox2.UseSystemPasswordChar = True
        textBox3.UseSystemPasswordChar = True
    End Sub

    ''' <summary>
    ''' Typing a refund amount ticks the refund box, so Button3 then requires the amount and DoWork
    ''' sends Refund as True; clearing the box does not untick it.
    ''' </summary>
    Private Sub TextBox9_Leave(sender As Object, e As EventArgs) Handles TextBox9.Leave
        If TextBox9.Text.Length > 0 Then
            CheckBox1.Checked = True
        End If
    End Sub

End Class
