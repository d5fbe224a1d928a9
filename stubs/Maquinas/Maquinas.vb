' Sustituto de las máquinas tragamonedas y ruletas (dispositivos) a las que el TPV vende créditos.
' Una máquina simulada por cada puerto dado como argumento, en 127.0.0.1, con sus contadores.
' Cada orden llega en una conexión TCP, con vbCrLf o, las ruletas, sin fin de línea; se contesta
' con una línea. "premio <posición> <créditos>" en la entrada estándar da un premio a la máquina
' de esa posición (1 = primer puerto), como lo haría el juego. También abre el módulo serie.
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Module Maquinas

    Class Maquina
        Public Posicion, Puerto As Integer
        Public TotalEntradas, TotalSalidas, ParcialEntradas, ParcialSalidas As Integer
    End Class

    Dim ListaMaquinas As New List(Of Maquina)

    Sub Main(args As String())
        For Each arg In args
            Dim m As New Maquina With {.Posicion = ListaMaquinas.Count + 1, .Puerto = CInt(arg)}
            ListaMaquinas.Add(m)
            Dim servidor As New TcpListener(IPAddress.Loopback, m.Puerto)
            servidor.Start()
            LanzarHilo(Sub() Escuchar(servidor, m))
            Console.WriteLine("Máquina " & m.Posicion & " en 127.0.0.1:" & m.Puerto)
        Next
        ModuloSerie.Iniciar()

        Dim linea As String = Console.ReadLine()
        While linea IsNot Nothing
            Dim partes = linea.Split(" "c, StringSplitOptions.RemoveEmptyEntries)
            Dim posicion, creditos As Integer
            If partes.Length = 3 AndAlso partes(0) = "premio" AndAlso Integer.TryParse(partes(1), posicion) AndAlso
               Integer.TryParse(partes(2), creditos) AndAlso posicion >= 1 AndAlso posicion <= ListaMaquinas.Count Then
                Dim m = ListaMaquinas(posicion - 1)
                SyncLock m
                    m.ParcialSalidas += creditos
                    m.TotalSalidas += creditos
                End SyncLock
                Console.WriteLine("Máquina " & posicion & ": premio de " & creditos & " créditos")
            Else
                Console.WriteLine("Uso: premio <posición 1.." & ListaMaquinas.Count & "> <créditos>")
            End If
            linea = Console.ReadLine()
        End While
        ' Sin entrada estándar las máquinas siguen contestando.
        Thread.Sleep(Timeout.Infinite)
    End Sub

    Sub LanzarHilo(trabajo As ThreadStart)
        Dim hilo As New Thread(trabajo)
        hilo.IsBackground = True
        hilo.Start()
    End Sub

    Sub Escuchar(servidor As TcpListener, m As Maquina)
        Do
            Dim cliente = servidor.AcceptTcpClient()
            LanzarHilo(Sub() Atender(cliente, m))
        Loop
    End Sub

    Sub Atender(cliente As TcpClient, m As Maquina)
        Dim s = cliente.Client
        Dim buffer(1023) As Byte
        Dim pendiente As String = ""
        Try
            Do
                ' Sin fin de línea (ruletas), lo llegado es la orden si no llega más en 200 ms.
                If pendiente <> "" AndAlso Not s.Poll(200000, SelectMode.SelectRead) Then
                    Responder(s, m, pendiente)
                    pendiente = ""
                    Continue Do
                End If
                Dim n = s.Receive(buffer)
                If n = 0 Then Exit Do
                pendiente &= Encoding.ASCII.GetString(buffer, 0, n)
                Dim fin = pendiente.IndexOfAny({ChrW(13), ChrW(10)})
                While fin >= 0
                    If fin > 0 Then Responder(s, m, pendiente.Substring(0, fin))
                    pendiente = pendiente.Substring(fin + 1)
                    fin = pendiente.IndexOfAny({ChrW(13), ChrW(10)})
                End While
            Loop
        Catch ex As SocketException
        End Try
        cliente.Close()
    End Sub

    Sub Responder(s As Socket, m As Maquina, orden As String)
        Dim respuesta As String
        SyncLock m
            respuesta = Ejecutar(m, orden.Trim())
        End SyncLock
        Console.WriteLine("Máquina " & m.Posicion & " <- " & orden.Trim() & " -> " & respuesta)
        s.Send(Encoding.ASCII.GetBytes(respuesta & vbCrLf))
    End Sub

    Function Ejecutar(m As Maquina, orden As String) As String
        Dim partes = orden.Split(" "c, StringSplitOptions.RemoveEmptyEntries)
        Dim valor As Integer
        Dim conValor = partes.Length = 2 AndAlso Integer.TryParse(partes(1), valor)
        Select Case If(partes.Length > 0, partes(0), "")
            Case "ls" : Return m.ParcialSalidas
            Case "le" : Return m.ParcialEntradas
            Case "lce" : Return m.TotalEntradas
            Case "lcs" : Return m.TotalSalidas
            Case "cr"
                If conValor Then m.TotalEntradas += valor : m.ParcialEntradas += valor : Return valor
            Case "ce"
                If conValor Then m.TotalEntradas = valor : Return valor
            Case "cs"
                If conValor Then m.TotalSalidas = valor : Return valor
            Case "bsp"
                m.ParcialEntradas = 0
                m.ParcialSalidas = 0
                Return 0
            Case "ku"
                m.ParcialEntradas = 0
                Return 0
            Case "fs" : Return "ok deshabilitada"
            Case "ps" : Return "ok habilitada"
            Case "rs" : Return "ok reiniciada"
            Case "lon" : Return "ok luz de jackpot encendida"
            Case "lof" : Return "ok luz de jackpot apagada"
        End Select
        Return "error orden desconocida"
    End Function

End Module
