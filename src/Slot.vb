' Talks to a machine over TCP by sending short ASCII text commands and reading the reply.
' SendCommand is the single path for every request: it waits on the Busy flag, opens a new
' connection for each call, writes the command (with CRLF by default), reads one chunk of reply
' and closes. The other methods choose a command string and timeouts, and most parse the reply as
' an integer, using -1 when the reply is missing or not numeric. IP and Port must be set before
' any command is sent, and Busy is the shared state that keeps calls on one instance from
' overlapping.
Imports System.Net.Sockets

Public Class Slot

    'METODES PER COMUNICAR AMB LA MAQUINA
    Private _ip As String
    Private _port As Integer
    Private Timeout As Integer = 500
    Private _busy As Boolean

    Public Property IP
        Get
            Return _ip
        End Get
        Set(value)
            _ip = value
        End Set
    End Property

    Public Property Port
        Get
            Return _port
        End Get
        Set(value)
            _port = value
        End Set
    End Property

    Public Property Busy
        Get
            Return _busy
        End Get
        Set(value)
            _busy = value
        End Set
    End Property

    ''' <summary>
    ''' Returns Nothing when the connection does not finish within timeoutConnection ms or throws.
    ''' It returns an empty string when the read gets zero bytes or raises an IOException. Otherwise
    ''' it returns the ASCII text of a single Read, which may hold only part of a longer reply.
    ''' timeoutReceived is applied to that Read.
    ''' </summary>
    Public Function SendCommand(ByVal command As String, Optional timeoutReceived As Integer = 6000, Optional timeoutConnection As Integer = 6000, Optional WithVbcrlf As Boolean = True) As String

        Dim tcpClient As TcpClient = New TcpClient
        Dim received As String = String.Empty

        ' Spins with no sleep until the running command finishes. Every return path below clears
        ' Busy. The lock makes the check and the set one step for calls from several threads.
        SyncLock Me
            While (_busy)

            End While

            _busy = True
        End SyncLock

        Try
            tcpClient.ExclusiveAddressUse = True
            tcpClient.ReceiveTimeout = timeoutReceived

            ' Wait returns False on timeout, and the client is closed while the connect attempt
            ' may still be pending.
            If Not tcpClient.ConnectAsync(_ip, _port).Wait(timeoutConnection) Then
                Debug.Print("Maquina no se ha podido conectar a " & _ip)
                tcpClient.Close()
                tcpClient = Nothing
                _busy = False
                Return Nothing
            End If

        Catch ex As Exception
            ' A refused or failed connection faults the connect task, so Wait throws.
            Debug.WriteLine("Exception comunicando con Maquina " & _ip)
            tcpClient.Close()
            _busy = False
            Return Nothing
        End Try

        Try
            Dim networkStream As NetworkStream = tcpClient.GetStream()
            Dim data() As Byte

            If WithVbcrlf Then
                data = System.Text.Encoding.ASCII.GetBytes(command & vbCrLf)
            Else
                data = System.Text.Encoding.ASCII.GetBytes(command)
            End If

            networkStream.Write(data, 0, data.Length)

            ' A VB array bound is the upper index, so the buffer holds ReceiveBufferSize + 1
            ' bytes.
            Dim bytes(tcpClient.ReceiveBufferSize) As Byte

            ' Only one Read is made, so bytes arriving after it are not collected. With no data,
            ' Read throws IOException after ReceiveTimeout ms, which the Catch below handles.
            Dim retorn As Integer = tcpClient.GetStream.Read(bytes, 0, bytes.Length)

            If retorn > 0 Then
                received = System.Text.Encoding.ASCII.GetString(bytes, 0, retorn)
            End If
            networkStream.Dispose()

        Catch ex As IO.IOException
            Debug.Print("Error en network stream")
            _busy = False
        Finally
            tcpClient.Close()
            _busy = False
        End Try
        tcpClient = Nothing
        _busy = False
        Return received

    End Function

    Public Enum Mill
        TotalIn
        TotalOut
        ParcialIn
        ParcialOut
    End Enum

    ''' <summary>
    ''' Each Mill value maps to its own read command. For example, a reply of "1234" returns 1234,
    ''' while a Nothing reply fails TryParse and gives -1.
    ''' </summary>
    Public Function GetMill(ByVal millType As Mill, Optional withVbCrlf As Boolean = True) As Integer

        Dim response As String = String.Empty
        Dim comando As String = String.Empty
        Dim Millas As Integer = -1

        If millType = Mill.TotalIn Then
            comando = "lce"
        End If

        If millType = Mill.TotalOut Then
            comando = "lcs"
        End If

        If millType = Mill.ParcialIn Then
            comando = "le"
        End If

        If millType = Mill.ParcialOut Then
            comando = "ls"
        End If

        response = SendCommand(comando, 3000, 3000, True)

        ' A missing or unreadable reply returns -1.
        If Integer.TryParse(response, Millas) Then
            Return Millas
        Else
            Debug.WriteLine("Error reading mill, the request is not valid: " & response)
        End If

        Return -1

    End Function

    ''' <summary>
    ''' Only TotalIn and TotalOut build a command, with the value appended after a space. The
    ''' outcome is only written to the debug log and nothing is returned.
    ''' </summary>
    Public Sub SetMill(ByVal millType As Mill, value As String)

        Dim response As String = String.Empty
        Dim comando As String = String.Empty


        If millType = Mill.TotalIn Then
            comando = "ce " & value

        End If

        If millType = Mill.TotalOut Then
            comando = "cs " & value

        End If


        response = SendCommand(comando, 6000, 6000, True)
        Dim valor As Integer

        If Integer.TryParse(response, valor) Then
            ' This compares an Integer with a String through implicit conversion. For example,
            ' value "500" and reply "500" log success.
            If valor = value Then
                Debug.WriteLine("contador guardado correctamente")
            End If
        Else
            Debug.WriteLine("Error reading mill, the request is not valid: " & response)
        End If


    End Sub

    Public Sub ParcialsReset()
        SendCommand("bsp", 6000, 6000, True)
    End Sub

    ''' <summary>
    ''' Returns the machine's integer reply to "ku". It returns -1 for a non-numeric reply or any
    ''' exception.
    ''' </summary>
    Public Function DeleteParcialsIn(Optional withCrlf As Boolean = True) As Integer
        ' Reseteix el comptador parcial d'entrades

        Try
            Dim x As Int32 = -1

            Dim u As String = SendCommand("ku", 6000, 6000, withCrlf)
            If (Int32.TryParse(u, x)) Then
                Return x
            Else
                Return -1
            End If
        Catch ex As Exception
            Return -1
        End Try

    End Function

    Public Sub SetCallAttendant()
        'cridar cambrer
        SendCommand("fs", 6000, 6000, True)

    End Sub

    ''' <summary>
    ''' Sends the same "ls" request as ReadPayment, with 1-second timeouts. Any numeric reply counts
    ''' as a working connection.
    ''' </summary>
    Public Function CheckConnection(Optional withVbCrlf As Boolean = True) As Integer

        Dim received As String = String.Empty
        Dim value As Integer = -1

        received = SendCommand("ls", 1000, 1000, withVbCrlf)
        ' As in GetMill, a failed parse returns -1.
        Dim valor As Boolean = Integer.TryParse(received, value)

        If (Not valor) Then
            Debug.WriteLine("Error reading ls, the request is not valid: " & received)
            Return -1
        End If
        Return value

    End Function

    Public Function Accredit(credits As Integer, Optional withVbCrlf As Boolean = True) As String

        Dim received As String = String.Empty
        Dim value As Integer = -1
        ' The receive timeout scales with the amount. For example, 5 credits wait up to 10000 ms
        ' for the reply, while the connection timeout stays at 2000 ms. With 0 credits the timeout
        ' is 0, which TcpClient treats as no timeout.
        received = SendCommand("cr " & credits.ToString, credits * 2000, 2000, withVbCrlf)
        Dim valor As Boolean = Integer.TryParse(received, value)

        If (Not valor) Then
            Debug.WriteLine("crediting error : " & received)
            ' The function returns a String, so -1 comes back as "-1".
            Return -1
        End If
        Return value

    End Function

    ''' <summary>
    ''' Returns the integer reply to "ls", or -1 if the reply is missing or not numeric.
    ''' </summary>
    Public Function ReadPayment(Optional withCrlf As Boolean = True) As Integer

        Dim received As String = String.Empty
        Dim value As Integer = -1

        received = SendCommand("ls", 1000, 1000, withCrlf)
        Dim valor As Boolean = Integer.TryParse(received, value)

        If (Not valor) Then
            Debug.WriteLine("Error reading ls, the request is not valid: " & received)
            Return -1
        End If
        Return value

    End Function

End Class
