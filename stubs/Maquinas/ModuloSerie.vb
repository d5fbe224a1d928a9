' Sustituto del módulo de configuración serie (dispositivo) que lee y graba FormMonitorSerie.
' Un pseudoterminal enlazado en /dev/ttyUSB0, donde SerialPort.GetPortNames lo encuentra.
' "config" contesta @-ip-máscara-enlace-dns1-dns2-host-dhcp-id-entradas-salidas-@ y
' "setconf ..." la guarda. Las órdenes llegan sin fin de línea: la orden es lo llegado hasta
' una pausa. Sus direcciones son de bucle local: nada aquí manda tráfico a otra dirección.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Threading

Module ModuloSerie

    Const Ruta As String = "/dev/ttyUSB0"
    Const O_RDWR As Integer = 2, O_NOCTTY As Integer = &H100, TCSANOW As Integer = 0, FIONREAD As ULong = &H541B
    Dim Senales As New List(Of PosixSignalRegistration)
    Dim Config() As String = {"127.0.0.2", "255.0.0.0", "127.0.0.1", "127.0.0.1", "127.0.0.1", "MODULO1", "0", "1", "8", "8"}

    Declare Function posix_openpt Lib "libc" (flags As Integer) As Integer
    Declare Function grantpt Lib "libc" (fd As Integer) As Integer
    Declare Function unlockpt Lib "libc" (fd As Integer) As Integer
    Declare Function ptsname Lib "libc" (fd As Integer) As IntPtr
    Declare Function open Lib "libc" (<MarshalAs(UnmanagedType.LPStr)> ruta As String, flags As Integer) As Integer
    Declare Function tcgetattr Lib "libc" (fd As Integer, termios() As Byte) As Integer
    Declare Sub cfmakeraw Lib "libc" (termios() As Byte)
    Declare Function tcsetattr Lib "libc" (fd As Integer, cuando As Integer, termios() As Byte) As Integer
    Declare Function ioctl Lib "libc" (fd As Integer, peticion As ULong, ByRef valor As Integer) As Integer
    Declare Function read Lib "libc" (fd As Integer, datos() As Byte, n As IntPtr) As IntPtr
    Declare Function write Lib "libc" (fd As Integer, datos() As Byte, n As IntPtr) As IntPtr

    Sub Iniciar()
        Dim maestro = posix_openpt(O_RDWR Or O_NOCTTY)
        grantpt(maestro)
        unlockpt(maestro)
        Dim esclavo = Marshal.PtrToStringAnsi(ptsname(maestro))
        ' El extremo esclavo queda abierto aquí y en crudo: sin eco ni traducción de fin de línea.
        Dim fdEsclavo = open(esclavo, O_RDWR Or O_NOCTTY)
        Dim termios(127) As Byte
        tcgetattr(fdEsclavo, termios)
        cfmakeraw(termios)
        tcsetattr(fdEsclavo, TCSANOW, termios)
        Try
            If New FileInfo(Ruta).LinkTarget IsNot Nothing Then File.Delete(Ruta)
            File.CreateSymbolicLink(Ruta, esclavo)
            ' Al terminar (kill o Ctrl+C) se quita el enlace.
            For Each senal In {PosixSignal.SIGTERM, PosixSignal.SIGINT, PosixSignal.SIGHUP}
                Senales.Add(PosixSignalRegistration.Create(senal, Sub(c) File.Delete(Ruta)))
            Next
            Console.WriteLine("Módulo serie en " & Ruta & " (" & esclavo & ")")
        Catch ex As Exception
            Console.WriteLine("Módulo serie en " & esclavo & ", sin enlace en " & Ruta & ": " & ex.Message)
        End Try
        LanzarHilo(Sub() Atender(maestro))
    End Sub

    Function Leer(fd As Integer) As String
        Dim datos(4095) As Byte
        Dim n = CInt(read(fd, datos, datos.Length))
        Return Encoding.ASCII.GetString(datos, 0, Math.Max(n, 0))
    End Function

    Sub Atender(maestro As Integer)
        Do
            Dim orden = Leer(maestro)
            Dim disponibles As Integer
            Do
                Thread.Sleep(200)
                ioctl(maestro, FIONREAD, disponibles)
                If disponibles = 0 Then Exit Do
                orden &= Leer(maestro)
            Loop
            orden = orden.Trim()
            If orden = "" Then Continue Do
            Console.WriteLine("Módulo serie <- " & orden)
            Dim partes = orden.Split(" "c)
            If partes.Length = 10 AndAlso partes(0) = "setconf" Then
                ' setconf trae los campos en el orden de config, sin el de DHCP, que se conserva.
                Config = partes.Skip(1).Take(6).Append(Config(6)).Concat(partes.Skip(7)).ToArray()
                Console.WriteLine("Módulo serie: configuración guardada")
            ElseIf orden <> "config" Then
                Console.WriteLine("Módulo serie: orden desconocida")
                Continue Do
            End If
            ' Sin fin de línea: FormMonitorSerie toma la respuesta cuando el texto acaba en "@".
            Dim respuesta = Encoding.ASCII.GetBytes("@-" & String.Join("-", Config) & "-@")
            write(maestro, respuesta, respuesta.Length)
        Loop
    End Sub

End Module
