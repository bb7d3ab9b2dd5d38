Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports fenroria

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the e-filing tests share: the filing-service stand-in on a free loopback port with both
''' proxy families pointed at it, a temporary data folder (also the working folder, where Efile4
''' keeps outxml), the client's header in ModuleEF and stubs/ on PATH for AcroRd32.exe.
''' </summary>
Public Class Entorno
    Implements IDisposable

    Public ReadOnly Servicio As New ServicioEtie.Servicio
    Public ReadOnly Carpeta As String = Path.Combine(Path.GetTempPath(), "fenroria-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly LogAcrobat As String

    Public Sub New()
        Directory.CreateDirectory(Carpeta)
        Dim oyente As New TcpListener(IPAddress.Loopback, 0)
        oyente.Start()
        Dim puerto As Integer = CType(oyente.LocalEndpoint, IPEndPoint).Port
        oyente.Stop()
        Servicio.Iniciar(puerto)
        WSProcessTransactionT.Url = "http://127.0.0.1:" & puerto & "/prueba/EtieServices.asmx"
        WSProcessTransaction.Url = "http://127.0.0.1:" & puerto & "/EtieServices/EtieServices.asmx"

        cc.DirecionDataI = Carpeta
        Environment.CurrentDirectory = Carpeta
        Servidor = ""
        Ano = "2021"
        TSoftwareVendorId = Servicio.VendorId
        TSoftwareVendorPassword = Servicio.VendorPassword
        TSoftwareCertificate = Servicio.Certificado
        TSoftwareVersion = "1.0"
        TFormVersion = Servicio.FormVersion
        nombreprograma = "Tributa"
        TSoftwareIdm = "TRB2021"

        Dim raiz As String = AppDomain.CurrentDomain.BaseDirectory
        While raiz IsNot Nothing AndAlso Not File.Exists(Path.Combine(raiz, "stubs", "AcroRd32.exe"))
            raiz = Path.GetDirectoryName(raiz.TrimEnd(Path.DirectorySeparatorChar))
        End While
        Environment.SetEnvironmentVariable("PATH", Path.Combine(raiz, "stubs") & Path.PathSeparator & Environment.GetEnvironmentVariable("PATH"))
        LogAcrobat = Path.Combine(Carpeta, "AcroRd32.log")
        Environment.SetEnvironmentVariable("ACRORD32_LOG", LogAcrobat)
    End Sub

    ''' <summary>A new client: its header in ModuleEF.heading and an empty e-filing record.</summary>
    Public Sub Cliente(ByVal id As String, ByVal nombre As String, ByVal apellido As String, ByVal seguro As String)
        For i As Integer = 0 To heading.Length - 1
            heading(i) = ""
        Next
        heading(24) = nombre : heading(23) = "A" : heading(22) = apellido : heading(29) = "RIVERA"
        heading(28) = seguro : heading(27) = "contribuyente@correo.example"
        heading(7) = "CALLE 1" : heading(75) = "SAN JUAN" : heading(3) = "00901"
        heading(4) = "PO BOX 1" : heading(76) = "SAN JUAN" : heading(74) = "PR" : heading(6) = "00902"
        clienteauasarse = id
        efs = New automlib.Efiledataextra(Servidor, id)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Servicio.Detener()
        Try
            Environment.CurrentDirectory = Path.GetTempPath()
            Directory.Delete(Carpeta, True)
        Catch
        End Try
    End Sub
End Class

''' <summary>Reaches the forms' private controls and handlers, and waits for their workers.</summary>
Public Module Ayuda

    Private Const Todo As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    Public Function Control(Of T)(ByVal forma As Object, ByVal nombre As String) As T
        Dim p As PropertyInfo = forma.GetType().GetProperty(nombre, Todo)
        If p IsNot Nothing Then Return CType(p.GetValue(forma, Nothing), T)
        Return CType(forma.GetType().GetField(nombre, Todo).GetValue(forma), T)
    End Function

    Public Sub Clic(ByVal forma As Object, ByVal manejador As String)
        forma.GetType().GetMethod(manejador, Todo).Invoke(forma, New Object() {forma, EventArgs.Empty})
    End Sub

    ''' <summary>Pumps the message loop until the condition holds (30 s at most).</summary>
    Public Sub Espera(ByVal condicion As Func(Of Boolean))
        Dim fin As DateTime = DateTime.Now.AddSeconds(30)
        While Not condicion() AndAlso DateTime.Now < fin
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Assert.True(condicion(), "no termino a tiempo")
    End Sub
End Module
