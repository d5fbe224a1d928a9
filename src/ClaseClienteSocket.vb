Imports System.Net.Sockets
Imports System.Threading

''' <summary>
''' Cliente TCP que mantiene la conexión abierta y avisa con DatosRecibidos de cada respuesta.
''' </summary>
Public Class ClaseClienteSocket

    Private Cliente As TcpClient
    Private Flujo As NetworkStream
    ''' <summary>
    ''' Conectar sets this True before the reader thread starts; Desconectar clears it, and so does
    ''' the reader thread when the stream ends or throws.
    ''' </summary>
    Private _conectado As Boolean

    Public Event DatosRecibidos(ByVal datos As String)

    Public Property IP As String
    Public Property Puerto As Integer

    Public ReadOnly Property Conectado As Boolean
        Get
            Return _conectado
        End Get
    End Property

    Public Sub Conectar()
        Cliente = New TcpClient()
        ' Connect blocks until the link is up or throws; on a throw, no stream is taken and no
        ' reader thread starts.
        Cliente.Connect(IP, Puerto)
        Flujo = Cliente.GetStream()
        _conectado = True
        Dim HiloLectura As New Thread(AddressOf LeerDatos)
        ' A background thread does not keep the process running once the foreground threads end.
        HiloLectura.IsBackground = True
        HiloLectura.Start()
    End Sub

    Public Sub Desconectar()
        _conectado = False
        Cliente.Close()
    End Sub

    Public Sub EnviarDatos(ByVal datos As String)
        Dim bytes() As Byte = System.Text.Encoding.ASCII.GetBytes(datos & vbCrLf)
        Flujo.Write(bytes, 0, bytes.Length)
    End Sub

    Private Sub LeerDatos()
        Dim buffer(1023) As Byte
        Try
            Dim leidos As Integer = Flujo.Read(buffer, 0, buffer.Length)
            Do While leidos > 0
                ' Raised on the reader thread, not the UI thread; each event carries one read of
                ' up to 1024 bytes, which may be part of a reply or several replies.
                RaiseEvent DatosRecibidos(System.Text.Encoding.ASCII.GetString(buffer, 0, leidos))
                leidos = Flujo.Read(buffer, 0, buffer.Length)
            Loop
        Catch ex As Exception
            Debug.Print("Conexión cerrada: " & ex.Message)
        End Try
        _conectado = False
    End Sub

End Class
