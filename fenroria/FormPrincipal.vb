''' <summary>
''' The main window: an MDI container whose menu opens the program's screens as its children.
''' </summary>
Public Class FormPrincipal

    Private Sub FormPrincipal_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "TRIBUTA " & Ano & " - " & clienteauasarse & " " & heading(24) & " " & heading(22) & " " & heading(28)
    End Sub

    Private Sub abre(ByVal forma As Form)
        forma.MdiParent = Me
        forma.Show()
    End Sub

    ''' <summary>
    ''' Opens the client's return with the context its Load reads: the header, the client id, the
    ''' data folder and the tax year; SinAnejosFalso makes it copy the e-filing status and run its
    ''' automatic schedules on opening. VR is left unset: nothing in the program holds the value
    ''' Load compares it with before carga(), so only carga2 restores the saved line amounts.
    ''' </summary>
    Private Sub PlanillaMenuItem_Click(sender As Object, e As EventArgs) Handles PlanillaMenuItem.Click
        Dim planilla As New TributaTipo1.FormLargaNueva
        planilla.Heading = heading
        planilla.Clientid = clienteauasarse
        planilla.Servidor = Servidor
        planilla.Ano = Ano
        planilla.SinAnejosFalso = True
        planilla.datasalidasyactivado = datasalidasyactivadoLth
        planilla.Vercionedicion = " " & Ano
        planilla.WindowState = FormWindowState.Maximized
        abre(planilla)
    End Sub

    Private Sub RegistracionMenuItem_Click(sender As Object, e As EventArgs) Handles RegistracionMenuItem.Click
        ' The return saves into the client's e-filing record through its own copy, so each e-filing
        ' screen starts from the record as saved, not from the copy loaded at the start.
        efs = New automlib.Efiledataextra(Servidor, clienteauasarse)
        abre(New efile25)
    End Sub

    Private Sub EfileMenuItem_Click(sender As Object, e As EventArgs) Handles EfileMenuItem.Click
        efs = New automlib.Efiledataextra(Servidor, clienteauasarse)
        abre(New Efile4)
    End Sub

    Private Sub ConfirmacionMenuItem_Click(sender As Object, e As EventArgs) Handles ConfirmacionMenuItem.Click
        ' 9: look up and print the confirmation of a return already sent (see
        ' Formrecuperarconfirm2a's Load and mandaaimprimir).
        Queacerdespues = 9
        efs = New automlib.Efiledataextra(Servidor, clienteauasarse)
        abre(New Formrecuperarconfirm2a)
    End Sub

    Private Sub SalirMenuItem_Click(sender As Object, e As EventArgs) Handles SalirMenuItem.Click
        Me.Close()
    End Sub

End Class
