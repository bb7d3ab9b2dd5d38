''' <summary>
''' The program's start: reads the settings into ModuleEF, takes the client id from the command
''' line, loads the client's header (heading) from its Intro record, creates the client's e-filing
''' record (efs) and opens the main window.
''' </summary>
Module Inicio

    Public Sub Main(ByVal args() As String)
        Try
            Application.EnableVisualStyles()
            Application.SetCompatibleTextRenderingDefault(False)

            ' Classxlvalidator reads RTN.IITPRM.xsd and Efile4 writes outxml relative to the
            ' current folder, so the program's folder becomes the working folder.
            Dim carpeta As String = AppDomain.CurrentDomain.BaseDirectory
            Environment.CurrentDirectory = carpeta
            cc.DirecionDataI = IO.Path.Combine(carpeta, My.Settings.DirecionDataI)

            Ano = My.Settings.Ano
            versionpruevaHacienda = My.Settings.versionpruevaHacienda
            muestrabotones = My.Settings.muestrabotones
            TSoftwareVendorId = My.Settings.TSoftwareVendorId
            TSoftwareVendorPassword = My.Settings.TSoftwareVendorPassword
            TSoftwareCertificate = My.Settings.TSoftwareCertificate
            TSoftwareVersion = My.Settings.TSoftwareVersion
            TFormVersion = My.Settings.TFormVersion
            nombreprograma = My.Settings.nombreprograma
            TSoftwareIdm = My.Settings.TSoftwareIdm
            Servidor = ""

            If args.Length = 0 OrElse args(0).Trim = "" Then
                MsgBox("Uso: fenroria.exe <cliente>", MsgBoxStyle.OkOnly, "Tributa ")
                Exit Sub
            End If
            clienteauasarse = args(0).Trim

            ' The header record is copied into ModuleEF's 153 slots; slots it lacks stay "".
            Dim leido() As String = cc.BinRecordLectorI(clienteauasarse & dt.Intro, Servidor)
            If leido Is Nothing Then
                MsgBox("No hay registro " & dt.Intro & " para el cliente " & clienteauasarse & " en " & cc.DirecionDataI, MsgBoxStyle.OkOnly, "Tributa ")
                Exit Sub
            End If
            For i As Integer = 0 To heading.Length - 1
                If i < leido.Length Then heading(i) = leido(i) Else heading(i) = ""
            Next

            xL.Servidor = Servidor
            efs = New automlib.Efiledataextra(Servidor, clienteauasarse)

            Application.Run(New FormPrincipal)
        Catch ex As Exception
            cc.trampa(1, ex.Message)
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Tributa ")
        End Try
    End Sub

End Module
