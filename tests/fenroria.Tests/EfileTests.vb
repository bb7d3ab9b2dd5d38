Imports System.ComponentModel
Imports fenroria

''' <summary>
''' The e-filing jobs through the forms' own code, against the filing-service stand-in. Paths
''' that end in a message box are checked through the proxy and the code tables the form uses.
''' </summary>
Public Class EfileTests
    Implements IClassFixture(Of Entorno)

    Private ReadOnly en As Entorno

    Public Sub New(ByVal entorno As Entorno)
        en = entorno
    End Sub

    ''' <summary>efile25: fills the screen, presses ENVIAR REGISTRACION and waits for the answer.</summary>
    Private Function Registra(ByVal usuario As String, Optional ByVal f As efile25 = Nothing) As efile25
        If f Is Nothing Then f = New efile25
        Control(Of TextBox)(f, "textBox1").Text = usuario
        Control(Of TextBox)(f, "textBox2").Text = "clave12345"
        Control(Of TextBox)(f, "TextBox8").Text = "1200"
        Control(Of TextBox)(f, "TextBox10").Text = "MASCOTA"
        Control(Of TextBox)(f, "TextBox11").Text = "FIDO"
        Dim worker As BackgroundWorker = Control(Of BackgroundWorker)(f, "worker")
        worker.WorkerReportsProgress = True
        Clic(f, "Button3_Click")
        Espera(Function() Not worker.IsBusy AndAlso Control(Of TextBox)(f, "TextBox4").Text <> "Esperando.")
        Return f
    End Function

    ''' <summary>
    ''' The client's return as FormLargaNueva saves it: encrypted, status box 98 (individual)
    ''' ticked, one line filled; and the schema beside it for the check.
    ''' </summary>
    Private Sub GuardaPlanilla(ByVal cliente As String, ByVal linea As Integer, ByVal valor As String)
        Dim larga(499) As String
        larga(linea) = valor : larga(98) = "1"
        cc.encripta = True
        cc.GuardadatabinI(larga, cliente & dt.FLargaN, Servidor)
        cc.encripta = False
        heading(14) = "2021"
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "RTN.IITPRM.xsd"), Path.Combine(en.Carpeta, "RTN.IITPRM.xsd"), True)
    End Sub

    ''' <summary>Efile4: logs in with LOGIN CONTRIBUYENTE and waits for the completion.</summary>
    Private Function Entra(ByVal usuario As String, ByVal clave As String) As Efile4
        Dim f As New Efile4
        f.Show()
        Control(Of TextBox)(f, "textBox1").Text = usuario
        Control(Of TextBox)(f, "textBox2").Text = clave
        Clic(f, "button3_Click")
        Espera(Function() Not f.Backgloginn.IsBusy AndAlso Control(Of TextBox)(f, "textBox3").Text <> "Favor Esperar Procesando")
        Return f
    End Function

    <Fact>
    Public Sub RegistraEntraEnviaYBuscaLaConfirmacion()
        versionpruevaHacienda = True
        en.Cliente("c1", "JUAN", "DEL PUEBLO", "123-45-6789")

        Dim r As efile25 = Registra("juanpueblo")
        Assert.Equal("EL USUARIO HA SIDO REGISTRADO EXITOSAMENTE", Control(Of TextBox)(r, "TextBox4").Text)
        Assert.StartsWith("U", Control(Of TextBox)(r, "TextBox6").Text)
        Assert.Equal("juanpueblo", efs.USUARIO)
        Assert.Equal(Control(Of TextBox)(r, "TextBox6").Text, efs.ConfirmaElUsUario)
        r.Dispose()

        ' No answer from the service: the screen shows the failure, not the earlier success.
        Dim url As String = WSProcessTransactionT.Url
        WSProcessTransactionT.Url = "http://127.0.0.1:1/"
        Dim r3 As efile25 = Registra("juanpueblo2")
        WSProcessTransactionT.Url = url
        Assert.Equal("La coneccion esta fallando favor intente mas tarde", Control(Of TextBox)(r3, "TextBox4").Text)
        Assert.Equal("", Control(Of TextBox)(r3, "TextBox5").Text)
        r3.Dispose()

        ' The same user name again: -1001, shown in the boxes, the record keeps the code.
        Dim r2 As efile25 = Registra("juanpueblo")
        Assert.Equal("Error # -1001", Control(Of TextBox)(r2, "TextBox4").Text)
        Assert.Contains("Nombre de Usuario", Control(Of TextBox)(r2, "TextBox5").Text)
        Assert.Equal("-1001", efs.DATAD6)
        ' Another name on the same screen: registered, and IMPRIMIR makes the PDF again.
        Registra("juanpueblo3", r2)
        Assert.Equal("EL USUARIO HA SIDO REGISTRADO EXITOSAMENTE", Control(Of TextBox)(r2, "TextBox4").Text)
        Assert.False(Control(Of Boolean)(r2, "forerrorlog"))
        r2.Dispose()

        ' Log in: the yellow button shows, the test proxy carries the session.
        Dim f As Efile4 = Entra("juanpueblo", "clave12345")
        Assert.Contains("BOTON AMARILLO", Control(Of TextBox)(f, "TextBox4").Text)
        Assert.True(Control(Of Button)(f, "Button7").Visible)
        Assert.False(String.IsNullOrEmpty(WSProcessTransactionT.AuthHeaderValue.SessionKey))

        ' The program's long-form writer writes the return as saved, balance due 5,571 on line 74;
        ' sending it directly (Button1) puts the stand-in's receipt and date in the e-filing record
        ' and the confirmation PDF goes to the reader to print.
        GuardaPlanilla("c1", 74, "5,571")
        Assert.True(xL.Guarda_FormaLargaxlm("xlm123456789.xml", "c1", heading))
        Clic(f, "Button1_Click")
        Assert.Equal("Enviada Correctamente OK", Control(Of TextBox)(f, "textBox3").Text)
        Assert.Matches("^2021[0-9]{9}$", efs.Eileconfirmacionnum)
        Assert.Equal(2, efs.EfileConfirmado)
        Dim servidor() As String = efs.efilefechadelserverdeaciendasinmod.Split("/"c)
        Assert.Equal(servidor(1) & "/" & servidor(0) & "/" & servidor(2), efs.EFFechaHoradeRadicacion)
        Dim pdf As String = Path.Combine(en.Carpeta, "c1ConfirmacionEfile.pdf")
        Assert.True(File.Exists(pdf))
        Espera(Function() File.Exists(en.LogAcrobat) AndAlso File.ReadAllText(en.LogAcrobat).Contains("imprimir " & pdf))
        Dim recibo As String = efs.Eileconfirmacionnum
        f.Close()

        ' Sending the same return again: already filed (-112104), the code Efile4 turns into the
        ' lookup; its Spanish text comes from codigoerr1.
        MyResponseT = WSProcessTransactionT.Upload("<Planilla/>")
        Assert.Equal("-112104", MyResponseT.ResponseCode)
        codigoerr1(MyResponseT.ResponseCode)
        Assert.Contains("ya existe una planilla radicada", mensage2)

        ' Look the confirmation up (provider login + GetTaxFormConfirmationNumber). The return
        ' saved its balance due in the client's e-filing record; the lookup, as it opens, fills
        ' DEUDA from it, thousands comma and all, and searches with what it filled.
        efs.DeudaContributiva = "5,571"
        efs.guarda()
        efs = New automlib.Efiledataextra(ModuleEF.Servidor, "c1")
        versionpruevaHacienda = False
        Queacerdespues = 9
        Dim b As New Formrecuperarconfirm2a
        b.Show()
        Assert.Equal("5,571", Control(Of TextBox)(b, "txtBalDue").Text)
        Clic(b, "Button1_Click")
        Espera(Function() Control(Of TextBox)(b, "TextBox1").Text <> "")
        Assert.Equal(recibo, Control(Of TextBox)(b, "TextBox1").Text)
        Assert.Equal(efs.EFFechaHoradeRadicacion, Control(Of TextBox)(b, "TextBox2").Text)
        Assert.Equal(1, efs.EfileConfirmado)

        ' A value that does not match what was filed: -2100 in the boxes.
        Control(Of TextBox)(b, "txtBalDue").Text = "5,572"
        Clic(b, "Button1_Click")
        Espera(Function() Control(Of TextBox)(b, "TextBox1").Text <> "")
        Assert.StartsWith("Error -2100", Control(Of TextBox)(b, "TextBox1").Text)
        b.Dispose()
    End Sub

    <Fact>
    Public Sub ElBotonAmarilloEscribeValidaYEnviaLaPlanilla()
        versionpruevaHacienda = False
        en.Cliente("c5", "ANA", "LOPEZ", "111-22-3333")
        Dim u As New pr.gobierno.hacienda.hws.Users With {.Name = "ANA", .LastName = "LOPEZ", .SocialSecurity = "111223333", .UserName = "analopez1", .Password = "clave12345", .Email = "ana@correo.example", .SecurityQuestion = "COLOR", .SecurityQuestionAnswer = "AZUL", .SoftwareVendorId = TSoftwareVendorId, .SoftwareVendorPassword = TSoftwareVendorPassword, .SoftwareCertificate = TSoftwareCertificate}
        Assert.Equal("0", WSProcessTransaction.CitizenRegistration(u).ResponseCode)
        GuardaPlanilla("c5", 16, "52,000")

        Dim f As New Efile4
        Clic(f, "Button7_Click")
        Assert.Equal("FAVOR HACER LOGIN CONTRIBUYENTE PRIMERO", Control(Of TextBox)(f, "textBox3").Text)
        Control(Of TextBox)(f, "textBox1").Text = "analopez1"
        Control(Of TextBox)(f, "textBox2").Text = "clave12345"
        Clic(f, "button3_Click")
        Espera(Function() Not f.Backgloginn.IsBusy AndAlso Control(Of TextBox)(f, "textBox3").Text <> "Favor Esperar Procesando")
        Clic(f, "Button7_Click")
        Espera(Function() Not f.BackgroundLarga.IsBusy AndAlso Control(Of TextBox)(f, "textBox3").Text <> "Favor Esperar Procesando")
        Assert.Equal("Enviada Correctamente OK", Control(Of TextBox)(f, "textBox3").Text)
        Assert.Contains("<Line16>52000</Line16>", File.ReadAllText(Path.Combine(en.Carpeta, "xlm111223333.xml")))
        Assert.Equal(2, efs.EfileConfirmado)
        Assert.Equal("# CONFIRMACION: " & efs.Eileconfirmacionnum, Control(Of Label)(f, "label5").Text)
        Dim pdf As String = Path.Combine(en.Carpeta, "c5ConfirmacionEfile.pdf")
        Espera(Function() File.Exists(en.LogAcrobat) AndAlso File.ReadAllText(en.LogAcrobat).Contains("imprimir " & pdf))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub UnaClaveEquivocadaNoEntra()
        versionpruevaHacienda = False
        With Security
            .SoftwareName = nombreprograma
            .SoftwareVendorId = TSoftwareVendorId
            .SoftwareVendorPassword = TSoftwareVendorPassword
            .SoftwareCertificate = TSoftwareCertificate
            .SoftwareVersion = TSoftwareVersion
            .FormVersion = TFormVersion
            .UserId = "nadie1234"
            .UserPassword = "mala12345"
        End With
        ServiceTiket = WSProcessTransaction.Login(Security)
        Assert.Equal(-101, ServiceTiket.ResponseCode)
        codigoerr1(ServiceTiket.ResponseCode)
        Assert.Equal("Error # -101", mensage1)
        Assert.Contains("contraseña no es válido", mensage2)
    End Sub

    <Fact>
    Public Sub LasTablasDeCodigos()
        codigoerr1("0")
        Assert.Equal("1", mensage4)
        Assert.Equal("Resultado:  ok", mensage1)
        codigoerr1("-903")
        Assert.Contains("ya existe en Colecturía Virtual", mensage2)
        Assert.Equal("", mensage4)
        ' -2100 is only in the English table: the Spanish one shows only the code heading.
        codigoerr1("-2100")
        Assert.Equal("Error # -2100", mensage1)
        codigoerrEN("-2100")
        Assert.Equal("Error # -2100", mensage1)
        Assert.Equal("XLM submitted not equal to original filed", mensage3)
        codigoerrEN("-112104")
        Assert.Contains("already been filed", mensage2)
    End Sub

    <Fact>
    Public Sub LaHojaDeConfirmacionEnPdf()
        en.Cliente("c9", "MARIA", "SOTO", "987-65-4321")
        efs.Eileconfirmacionnum = "2021000000077"
        efs.EFFechaHoradeRadicacion = "15/04/2022 10:30:00"
        efs.USUARIO = "mariasoto"
        efs.guarda()
        Dim hoja As New TributalibJas.ClassPdfConfirmacEfile
        hoja.Servidor = Servidor
        hoja.Clientid = "c9"
        hoja.Mensage = "EL USUARIO HA SIDO REGISTRADO EXITOSAMENTE"
        hoja.Pregunta = "COLOR FAVORITO"
        Assert.True(hoja.Eflieconfirmado(heading, 2))
        Dim texto As String = TextoDelPdf(hoja.pdf_generado)
        Assert.Contains("(MARIA A SOTO RIVERA)", texto)
        Assert.Contains("(987-65-4321)", texto)
        Assert.Contains("(mariasoto)", texto)
        Assert.Contains("(COLOR FAVORITO)", texto)
        Assert.Contains("(EXITOSAMENTE)", texto)

        Assert.True(hoja.Eflieconfirmado(heading, 1))
        texto = TextoDelPdf(hoja.pdf_generado)
        Assert.Contains("(2021000000077)", texto)
        Assert.Contains("(15/04/2022 10:30:00)", texto)
        Assert.DoesNotContain("COLOR FAVORITO", texto)

        ' A folder that cannot be made: False, with the file's name set.
        hoja.Direcion_Generar_pdf = Path.Combine(hoja.pdf_generado, "no")
        Assert.False(hoja.Eflieconfirmado(heading, 1))
        Assert.EndsWith("c9ConfirmacionEfile.pdf", hoja.pdf_generado)
    End Sub

    Private Shared Function TextoDelPdf(ByVal archivo As String) As String
        Dim doc = PdfSharp.Pdf.IO.PdfReader.Open(archivo, PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import)
        Dim texto As New Text.StringBuilder
        For Each pagina As PdfSharp.Pdf.PdfPage In doc.Pages
            For i As Integer = 0 To pagina.Contents.Elements.Count - 1
                texto.Append(Text.Encoding.GetEncoding(28591).GetString(pagina.Contents.Elements.GetDictionary(i).Stream.UnfilteredValue))
            Next
        Next
        Return texto.ToString()
    End Function
End Class
