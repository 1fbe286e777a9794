Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports BelreRix
Imports Xunit

' Jobs of BelreRix on the BSSDK stand-in: one reader (a BioEntry Plus) whose setting points at
' 127.0.0.1, in a fresh state folder per test. Run under Xvfb: BioNet shows its results in message boxes.
Public Class BelreRixTests
    Implements IDisposable
    ''' <summary>
    ''' The same address is in devices.txt and is passed to Sincronizar_Usuarios and BS_OpenSocket.
    ''' </summary>
    Private Const Lector As String = "127.0.0.1"
    ''' <summary>
    ''' xUnit creates a new instance for each test, so every test gets its own empty folder, named
    ''' by a GUID.
    ''' </summary>
    Private ReadOnly Estado As String = Path.Combine(Path.GetTempPath(), "BSSDK-tests-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' 384 bytes where byte i is i Mod 251, so the values run 0 to 250 and then start again at 0
    ''' (index 251 is 0). The checks on 768 bytes cover two copies of it.
    ''' </summary>
    Private ReadOnly Huella As Byte() = Enumerable.Range(0, 384).Select(Function(i) CByte(i Mod 251)).ToArray()

    ''' <summary>
    ''' The file lists one reader, id 1, at Lector. BSSDK_HOME is set for the whole process and
    ''' points at this test's folder.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(Estado)
        File.WriteAllText(Path.Combine(Estado, "devices.txt"), "1 BS_TYPE_BIOENTRYPLUS " & Lector & vbLf)
        Environment.SetEnvironmentVariable("BSSDK_HOME", Estado)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Deleting recursively also removes files the jobs wrote, such as 1.users.
        Directory.Delete(Estado, True)
    End Sub

    ' Runs a job and gives back the texts of the message boxes it shows, each closed as it appears.
    Private Function Mensajes(job As Action) As List(Of String)
        ' The job blocks inside each message box. The WinForms Timer keeps ticking on this thread
        ' through the box's modal loop. Every 20 ms it reads the text of each visible box by
        ' reflection, from a private type and field of the WinForms implementation in use, and
        ' closes the box. That lets the job go on. The texts are kept in the order the boxes
        ' appeared.
        Dim textos As New List(Of String)
        Using cierre As New Timer With {.Interval = 20}
            AddHandler cierre.Tick, Sub()
                                        ' ToList copies the matches first, because closing a form
                                        ' changes Application.OpenForms while it is being
                                        ' enumerated.
                                        For Each caja In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm" AndAlso f.Visible).ToList()
                                            textos.Add(caja.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(caja))
                                            caja.Close()
                                        Next
                                    End Sub
            cierre.Start()
            job()
        End Using
        Return textos
    End Function

    <Fact>
    Public Sub BuscarDispositivos_MuestraCadaLector()
        Dim bioNet As New BioNet()
        ' Buscar_Dispositivos shows one box per reader: the model, the address, and the id in
        ' parentheses.
        Assert.Equal({"BioEntry Plus 127.0.0.1(1)"}, Mensajes(AddressOf bioNet.Buscar_Dispositivos))
    End Sub

    <Fact>
    Public Sub RegistrarUsuario_LoGuardaYSincronizarUsuariosLoLista()
        Dim bioNet As New BioNet()
        ' Only the last box is checked, because registrar_usuario may show other boxes before
        ' "Guardado".
        Assert.Equal("Guardado", Mensajes(Sub() bioNet.registrar_usuario(42, Huella)).Last())
        ' After user 42 is registered, the sync reports one user and one fingerprint.
        Assert.Equal({"Numero de Usuarios: 1", "Numero de Huellas: 1", "ID: 42Admin:0"}, Mensajes(AddressOf bioNet.Sincronizar_Usuarios))
        ' The header's checksum covers the two template slots the reader was sent.
        Dim usuario = File.ReadAllLines(Path.Combine(Estado, "1.users"))(0).Split(" "c)
        ' Field 1 of the stored user line is the Base64 header and field 2 the Base64 templates.
        ' The checksum is 26255 plus the sum of the first 768 template bytes, mod 65536. For
        ' example, a byte sum of 40000 gives (26255 + 40000) Mod 65536 = 719.
        Dim suma = (26255 + Convert.FromBase64String(usuario(2)).Take(768).Sum(Function(b) CInt(b))) Mod 65536
        ' The checksum is read as a UInt16 from the first two header bytes, in the machine's byte
        ' order.
        Assert.Equal(suma, CInt(BitConverter.ToUInt16(Convert.FromBase64String(usuario(1)), 0)))
    End Sub

    <Fact>
    Public Sub SincronizarLogs_MuestraLosLogsDelLector()
        Dim bioNet As New BioNet()
        Dim textos = Mensajes(Sub()
                                  bioNet.Buscar_Dispositivos()
                                  bioNet.Sincronizar_Logs()
                              End Sub)
        ' Skip(1) drops the box that Buscar_Dispositivos shows for the reader; the other three
        ' come from Sincronizar_Logs.
        Assert.Equal({"Numero de logs: 1", "Log: 0-System Started--local", "numero de logs 1"}, textos.Skip(1))
    End Sub

    <Fact>
    Public Sub BorrarLogs_VaciaLosLogsDelLector()
        Dim bioNet As New BioNet()
        Dim handle As Integer
        ' The socket is opened directly on port 1471, and the handle comes back through the ByRef
        ' argument. borrar_logs takes that handle.
        Assert.Equal(BSSDK.BS_SDK_SUCCESS, BSSDK.BS_OpenSocket(Lector, 1471, handle))
        Assert.Equal({"Logs Elminados"}, Mensajes(Sub() bioNet.borrar_logs(handle)))
        ' Contains is used because the search's own box is also in the list.
        Assert.Contains("Numero de logs: 0", Mensajes(Sub()
                                                           bioNet.Buscar_Dispositivos()
                                                           bioNet.Sincronizar_Logs()
                                                       End Sub))
    End Sub

    <Fact>
    Public Sub Funciones_EscaneaBuscaYCapturaLaHuellaDelLector()
        ' With a file named after device 1 present, the scan returns these bytes. Without it (see
        ' the last test), the scan fails.
        File.WriteAllBytes(Path.Combine(Estado, "1.finger"), Huella)
        Dim funciones As New Funciones()
        ' The tests always call EscanerRED and then Buscar_Dispositivos before
        ' Sincronizar_Usuarios. The search counts the reader from devices.txt.
        Assert.True(funciones.EscanerRED())
        Assert.True(funciones.Buscar_Dispositivos())
        Assert.Equal(1, funciones.m_NumOfDevice)
        Dim plantilla As Byte() = Nothing
        Assert.Equal({"dispositivo encontrado"}, Mensajes(Sub() plantilla = funciones.Sincronizar_Usuarios(Lector)))
        Assert.Equal(Huella, plantilla)
        ' After the capture, the first 768 bytes of m_TemplateData hold the template twice.
        Assert.Equal(Huella.Concat(Huella), funciones.m_TemplateData.Take(768))
    End Sub

    <Fact>
    Public Sub Funciones_DosLectores_CerrarConexionCierraLosDos()
        ' A second reader, id 2, at another address, so the search finds two.
        File.AppendAllText(Path.Combine(Estado, "devices.txt"), "2 BS_TYPE_BIOENTRYPLUS 127.0.0.2" & vbLf)
        Dim funciones As New Funciones()
        funciones.EscanerRED()
        funciones.Buscar_Dispositivos()
        Mensajes(Sub() funciones.Sincronizar_Usuarios(Lector))
        Dim primero = funciones.m_ConnectedDeviceHandle(0)
        Mensajes(Sub() funciones.Sincronizar_Usuarios("127.0.0.2"))
        funciones.cerrar_conexion()
        ' Closing a handle that is already closed must fail. A result other than success shows
        ' that cerrar_conexion closed the first reader's handle.
        Assert.NotEqual(BSSDK.BS_SDK_SUCCESS, BSSDK.BS_CloseSocket(primero))
        ' cerrar_conexion2 closes the handle of each reader the search found.
        Mensajes(Sub() funciones.Sincronizar_Usuarios("127.0.0.2"))
        Dim segundo = funciones.m_ConnectedDeviceHandle(0)
        funciones.cerrar_conexion2()
        Assert.NotEqual(BSSDK.BS_SDK_SUCCESS, BSSDK.BS_CloseSocket(segundo))
    End Sub

    <Fact>
    Public Sub Funciones_SinDedoEnElLector_NoDevuelvePlantilla()
        Dim funciones As New Funciones()
        funciones.EscanerRED()
        funciones.Buscar_Dispositivos()
        Dim plantilla As Byte() = {}
        ' No finger file means two boxes are shown. plantilla starts as an empty array, so the
        ' Null check proves the method returned Nothing.
        Assert.Equal({"dispositivo encontrado", "Cannot scan the finger1"}, Mensajes(Sub() plantilla = funciones.Sincronizar_Usuarios(Lector)))
        Assert.Null(plantilla)
    End Sub
End Class
