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

    ' The return's screen (FormLargaNueva) gets its own entry here, beside these three.

    Private Sub RegistracionMenuItem_Click(sender As Object, e As EventArgs) Handles RegistracionMenuItem.Click
        abre(New efile25)
    End Sub

    Private Sub EfileMenuItem_Click(sender As Object, e As EventArgs) Handles EfileMenuItem.Click
        abre(New Efile4)
    End Sub

    Private Sub ConfirmacionMenuItem_Click(sender As Object, e As EventArgs) Handles ConfirmacionMenuItem.Click
        ' 9: look up and print the confirmation of a return already sent (see
        ' Formrecuperarconfirm2a's Load and mandaaimprimir).
        Queacerdespues = 9
        abre(New Formrecuperarconfirm2a)
    End Sub

    Private Sub SalirMenuItem_Click(sender As Object, e As EventArgs) Handles SalirMenuItem.Click
        Me.Close()
    End Sub

End Class
