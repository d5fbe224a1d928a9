' Sustituto de SQL Server para esta máquina: un servidor TDS en 127.0.0.1 que atiende al
' System.Data.SqlClient del programa (el de Mono) y pasa cada consulta a SQLite (Catalogo.vb).
' Uso: ServidorSql [puerto, 1433] [carpeta de datos] [carpeta con los esquemas, sql]
Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Module Programa
    Sub Main(args As String())
        Dim puerto = If(args.Length > 0, CInt(args(0)), 1433)
        Catalogo.CarpetaDatos = If(args.Length > 1, args(1), Path.Combine(Path.GetTempPath(), "ServidorSql"))
        Dim carpetaSql = If(args.Length > 2, args(2), "sql")
        Directory.CreateDirectory(Catalogo.CarpetaDatos)
        For Each fichero In Directory.GetFiles(carpetaSql, "*.sql")
            Catalogo.Crear(Path.GetFileNameWithoutExtension(fichero), fichero)
        Next
        Dim escucha As New TcpListener(IPAddress.Loopback, puerto)
        escucha.Start()
        Console.WriteLine("ServidorSql escuchando en 127.0.0.1:" & puerto)
        Do
            Dim sesion As New Sesion(escucha.AcceptTcpClient())
            Dim hilo As New Thread(AddressOf sesion.Atender) With {.IsBackground = True}
            hilo.Start()
        Loop
    End Sub
End Module

''' <summary>
''' Una conexión TDS 7.4: PRELOGIN sin cifrado, LOGIN7, lotes SQL y llamadas RPC (sp_executesql
''' y procedimientos por nombre). Cada respuesta se prepara entera y se envía en paquetes.
''' </summary>
Public Class Sesion
    Private Shared ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
    ' Latin1_General, sin distinguir mayúsculas ni acentos.
    Private Shared ReadOnly Colacion As Byte() = {9, 4, &HD0, 0, &H34}
    Private ReadOnly cliente As TcpClient
    Private ReadOnly flujo As NetworkStream
    Private ReadOnly salida As New MemoryStream
    Private ReadOnly w As BinaryWriter
    Private tamPaquete As Integer = 4096
    Private catalogo As Catalogo

    Public Sub New(conectado As TcpClient)
        cliente = conectado
        flujo = conectado.GetStream()
        w = New BinaryWriter(salida)
    End Sub

    Public Sub Atender()
        Try
            Do
                Dim tipo As Byte
                Dim datos = LeerMensaje(tipo)
                Select Case tipo
                    ' This PRELOGIN reply is the same for every client and ignores what the
                    ' client's own PRELOGIN asks for.
                    Case &H12 : w.Write(New Byte() {0, 0, 21, 0, 6, 1, 0, 27, 0, 1, 2, 0, 28, 0, 1, 4, 0, 29, 0, 1, &HFF, 16, 0, 0, 0, 0, 0, 2, 0, 0})
                    Case &H10 : Login(datos)
                    Case 1 : Lote(datos)
                    Case 3 : Rpc(datos)
                    Case 6 : Done(&HFD, &H20, 0)
                End Select
                Enviar()
            Loop
        Catch ex As Exception
            If Not TypeOf ex Is IOException Then Console.WriteLine("Conexión cerrada: " & ex.Message)
        Finally
            catalogo?.Dispose()
            cliente.Close()
        End Try
    End Sub

    Private Function LeerMensaje(ByRef tipo As Byte) As Byte()
        Dim mensaje As New MemoryStream
        Dim cabecera(7) As Byte
        Do
            flujo.ReadExactly(cabecera, 0, 8)
            tipo = cabecera(0)
            Dim cuerpo(cabecera(2) * 256 + cabecera(3) - 9) As Byte
            flujo.ReadExactly(cuerpo, 0, cuerpo.Length)
            mensaje.Write(cuerpo, 0, cuerpo.Length)
        Loop Until (cabecera(1) And 1) = 1
        Return mensaje.ToArray()
    End Function

    Private Sub Enviar()
        Dim datos = salida.ToArray()
        salida.SetLength(0)
        Dim pos = 0, numero = 1
        While pos < datos.Length
            Dim n = Math.Min(tamPaquete - 8, datos.Length - pos)
            Dim cabecera As Byte() = {4, If(pos + n = datos.Length, 1, 0), (n + 8) >> 8, (n + 8) And 255, 0, 0, numero Mod 256, 0}
            flujo.Write(cabecera, 0, 8)
            flujo.Write(datos, pos, n)
            pos += n
            numero += 1
        End While
    End Sub

    Private Sub Login(d As Byte())
        ' No user name or password is read from LOGIN7, so every login succeeds, while SQL Server
        ' authenticates the user.
        tamPaquete = BitConverter.ToInt32(d, 8)
        Dim bd = Encoding.Unicode.GetString(d, BitConverter.ToUInt16(d, 68), BitConverter.ToUInt16(d, 70) * 2)
        If bd = "" Then bd = "master"
        catalogo = New Catalogo(bd)
        Const programa = "ServidorSql"
        w.Write(CByte(&HAD)) : w.Write(CUShort(10 + programa.Length * 2)) : w.Write(CByte(1))
        w.Write(New Byte() {&H74, 0, 0, 4})
        Texto(programa)
        w.Write(New Byte() {16, 0, 0, 0})
        Entorno(1, bd, "master")
        Entorno(4, tamPaquete.ToString(), "4096")
        w.Write(New Byte() {&HE3, 8, 0, 7, 5}) : w.Write(Colacion) : w.Write(CByte(0))
        Done(&HFD, 0, 0)
    End Sub

    Private Sub Lote(d As Byte())
        Dim cabeceras = BitConverter.ToInt32(d, 0)
        Try
            Escribir(catalogo.Ejecutar(Encoding.Unicode.GetString(d, cabeceras, d.Length - cabeceras), New Dictionary(Of String, Object)), &HFD)
            Done(&HFD, 0, 0)
        Catch ex As Exception
            Fallo(ex, &HFD)
        End Try
    End Sub

    Private Sub Rpc(d As Byte())
        Dim salidas As New List(Of (Nombre As String, Tipo As String, Valor As Object))
        Try
            Dim r As New BinaryReader(New MemoryStream(d))
            r.ReadBytes(r.ReadInt32() - 4)
            Dim largo = r.ReadUInt16()
            ' sp_executesql is the only procedure ID recognised. Any other ID becomes a name such
            ' as sp13 and fails as an unknown stored procedure, where SQL Server would run that
            ' system procedure.
            Dim nombre = If(largo = &HFFFF, "sp" & r.ReadUInt16(), Encoding.Unicode.GetString(r.ReadBytes(largo * 2)))
            r.ReadUInt16()
            Dim nombres As New List(Of String), valores As New List(Of Object)
            While r.BaseStream.Position < d.Length
                nombres.Add(Encoding.Unicode.GetString(r.ReadBytes(r.ReadByte() * 2)))
                r.ReadByte()
                valores.Add(LeerValor(r))
            End While
            Dim parametros As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
            If nombre = "sp10" OrElse nombre.ToLowerInvariant().EndsWith("sp_executesql") Then
                ' sp_executesql: la sentencia, sus declaraciones y los valores.
                For i = 2 To nombres.Count - 1
                    parametros(nombres(i)) = valores(i)
                Next
                Escribir(catalogo.Ejecutar(CStr(valores(0)), parametros), &HFF)
            Else
                For i = 0 To nombres.Count - 1
                    parametros(nombres(i)) = valores(i)
                Next
                Escribir(catalogo.EjecutarProcedimiento(nombre, parametros, salidas), &HFF)
            End If
            ' The return status is always sent as 0.
            w.Write(CByte(&H79)) : w.Write(0)
            For Each s In salidas
                w.Write(CByte(&HAC))
                w.Write(CUShort(nombres.FindIndex(Function(n) String.Equals(n, s.Nombre, StringComparison.OrdinalIgnoreCase))))
                Texto(s.Nombre)
                w.Write(CByte(1)) : w.Write(0) : w.Write(CUShort(1))
                TipoInfo(s.Tipo)
                Valor(s.Tipo, s.Valor)
            Next
            Done(&HFE, 0, 0)
        Catch ex As Exception
            Fallo(ex, &HFE)
        End Try
    End Sub

    ''' <summary>
    ''' Cada resultado: COLMETADATA y ROW si devuelve datos, y un DONE (o DONEINPROC) con la cuenta.
    ''' </summary>
    Private Sub Escribir(resultados As List(Of Resultado), fin As Byte)
        For Each res In resultados
            If res.TieneDatos Then
                w.Write(CByte(&H81)) : w.Write(CUShort(res.Nombres.Count))
                For c = 0 To res.Nombres.Count - 1
                    w.Write(0) : w.Write(CUShort(1))
                    TipoInfo(res.Tipos(c))
                    Texto(res.Nombres(c))
                Next
                For Each fila In res.Filas
                    w.Write(CByte(&HD1))
                    For c = 0 To fila.Length - 1
                        Valor(res.Tipos(c), fila(c))
                    Next
                Next
            End If
            Done(fin, &H11, If(res.TieneDatos, res.Filas.Count, res.Afectadas))
        Next
    End Sub

    Private Sub Fallo(ex As Exception, fin As Byte)
        ' Results already written for earlier statements of the batch are dropped, so the client
        ' gets only the error, while SQL Server sends those earlier results before it.
        salida.SetLength(0)
        Dim mensaje = ex.Message
        Console.WriteLine("Error: " & mensaje)
        w.Write(CByte(&HAA)) : w.Write(CUShort(4 + 1 + 1 + 2 + mensaje.Length * 2 + 1 + 22 + 1 + 4))
        w.Write(50000) : w.Write(CByte(1)) : w.Write(CByte(16))
        w.Write(CUShort(mensaje.Length)) : w.Write(Encoding.Unicode.GetBytes(mensaje))
        Texto("ServidorSql") : Texto("") : w.Write(1)
        Done(fin, 2, 0)
    End Sub

    Private Sub Done(token As Byte, estado As UShort, filas As Long)
        w.Write(token) : w.Write(estado) : w.Write(CUShort(0)) : w.Write(filas)
    End Sub

    Private Sub Entorno(tipo As Byte, nuevo As String, viejo As String)
        w.Write(CByte(&HE3)) : w.Write(CUShort(3 + (nuevo.Length + viejo.Length) * 2)) : w.Write(tipo)
        Texto(nuevo) : Texto(viejo)
    End Sub

    Private Sub Texto(s As String)
        w.Write(CByte(s.Length)) : w.Write(Encoding.Unicode.GetBytes(s))
    End Sub

    Private Sub TipoInfo(tipo As String)
        Select Case tipo
            Case "int" : w.Write(New Byte() {&H26, 4})
            Case "bigint" : w.Write(New Byte() {&H26, 8})
            Case "bit" : w.Write(New Byte() {&H68, 1})
            Case "float" : w.Write(New Byte() {&H6D, 8})
            Case "datetime" : w.Write(New Byte() {&H6F, 8})
            Case "date" : w.Write(CByte(&H28))
            Case "time" : w.Write(New Byte() {&H29, 7})
            ' Every other type goes out as nvarchar of at most 8000 bytes with the fixed collation
            ' above, whatever type it was declared with.
            Case Else : w.Write(CByte(&HE7)) : w.Write(CUShort(8000)) : w.Write(Colacion)
        End Select
    End Sub

    Private Sub Valor(tipo As String, v As Object)
        If v Is Nothing OrElse IsDBNull(v) Then
            If TipoTexto(tipo) Then w.Write(&HFFFFUS) Else w.Write(CByte(0))
            Return
        End If
        Select Case tipo
            Case "int" : w.Write(CByte(4)) : w.Write(Convert.ToInt32(v, Inv))
            Case "bigint" : w.Write(CByte(8)) : w.Write(Convert.ToInt64(v, Inv))
            Case "bit" : w.Write(CByte(1)) : w.Write(CByte(If(Convert.ToDouble(v, Inv) <> 0, 1, 0)))
            Case "float" : w.Write(CByte(8)) : w.Write(Convert.ToDouble(v, Inv))
            Case "datetime"
                Dim f = Fecha(v)
                w.Write(CByte(8)) : w.Write((f.Date - New Date(1900, 1, 1)).Days) : w.Write(CInt(Math.Round(f.TimeOfDay.TotalMilliseconds * 0.3)))
            Case "date"
                w.Write(CByte(3)) : w.Write(BitConverter.GetBytes((Fecha(v).Date - Date.MinValue).Days), 0, 3)
            Case "time"
                w.Write(CByte(5)) : w.Write(BitConverter.GetBytes(Catalogo.ComoHora(v).Ticks), 0, 5)
            Case Else
                Dim b = Encoding.Unicode.GetBytes(Convert.ToString(v, Inv))
                w.Write(CUShort(b.Length)) : w.Write(b)
        End Select
    End Sub

    Private Shared Function TipoTexto(tipo As String) As Boolean
        Return Not {"int", "bigint", "bit", "float", "datetime", "date", "time"}.Contains(tipo)
    End Function

    Private Shared Function Fecha(v As Object) As Date
        Return If(TypeOf v Is Date, CDate(v), Date.Parse(v.ToString(), Inv))
    End Function

    ''' <summary>
    ''' Lee un parámetro RPC (TYPE_INFO y valor) de los tipos que envía SqlClient.
    ''' </summary>
    Private Shared Function LeerValor(r As BinaryReader) As Object
        Dim tipo = r.ReadByte()
        If tipo = &HE7 OrElse tipo = &HA7 OrElse tipo = &HEF OrElse tipo = &HAF Then
            Dim maximo = r.ReadUInt16()
            r.ReadBytes(5)
            Dim bytes As Byte()
            If maximo = &HFFFF Then
                If r.ReadUInt64() = &HFFFFFFFFFFFFFFFFUL Then Return DBNull.Value
                Dim trozos As New MemoryStream
                Dim trozo = r.ReadInt32()
                While trozo > 0
                    trozos.Write(r.ReadBytes(trozo))
                    trozo = r.ReadInt32()
                End While
                bytes = trozos.ToArray()
            Else
                Dim largo = r.ReadUInt16()
                If largo = &HFFFF Then Return DBNull.Value
                bytes = r.ReadBytes(largo)
            End If
            Return If(tipo = &HE7 OrElse tipo = &HEF, Encoding.Unicode, Encoding.Latin1).GetString(bytes)
        End If
        ' El resto (INTN, BITN, FLTN, DATETIMN, DATEN, TIMEN) lleva la longitud del valor en un byte.
        Dim escala = 0
        If tipo = &H29 Then
            escala = r.ReadByte()
        ElseIf tipo <> &H28 Then
            r.ReadByte()
        End If
        Dim n = r.ReadByte()
        If n = 0 Then Return DBNull.Value
        Dim b = r.ReadBytes(n)
        Dim relleno(7) As Byte
        Array.Copy(b, relleno, n)
        Select Case tipo
            Case &H26 : Return If(n = 1, b(0), If(n = 2, BitConverter.ToInt16(b, 0), If(n = 4, BitConverter.ToInt32(b, 0), BitConverter.ToInt64(b, 0))))
            Case &H68 : Return b(0) <> 0
            Case &H6D : Return If(n = 4, BitConverter.ToSingle(b, 0), BitConverter.ToDouble(b, 0))
            Case &H6F : Return New Date(1900, 1, 1).AddDays(BitConverter.ToInt32(b, 0)).AddMilliseconds(BitConverter.ToUInt32(b, 4) / 0.3)
            Case &H28 : Return Date.MinValue.AddDays(BitConverter.ToInt32(relleno, 0))
            Case &H29 : Return TimeSpan.FromTicks(BitConverter.ToInt64(relleno, 0) * CLng(10 ^ (7 - escala)))
        End Select
        Throw New NotSupportedException("Tipo TDS no admitido: " & tipo)
    End Function
End Class
