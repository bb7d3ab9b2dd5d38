''' <summary>
''' The electronic signature that efile25 opens after a registration: the taxpayer named in the
''' header accepts the declaration with the registered e-filing user, and goes on to log in and
''' send the return (Efile4) under the same MDI parent.
''' </summary>
Public Class firmaelectronica

    Private Sub firmaelectronica_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        TextBox1.Text = heading(24) & " " & heading(23) & " " & heading(22) & " " & heading(29)
        TextBox2.Text = heading(28)
        TextBox3.Text = efs.USUARIO
        Button1.Enabled = False
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        ' The declaration can be signed only with a registered user.
        Button1.Enabled = CheckBox1.Checked AndAlso TextBox3.Text.Trim <> ""
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim Frm4 As New Efile4
        Frm4.MdiParent = Me.MdiParent
        Frm4.Show()
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

End Class
