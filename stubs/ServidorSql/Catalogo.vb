' Sustituto de SQL Server (parte de datos): cada base de datos es un fichero SQLite. Traduce a SQLite
' solo el T-SQL que envía el programa o que tiene su esquema (sql/*.sql), y guarda y ejecuta sus
' procedimientos almacenados.
Imports System.Globalization
Imports System.IO
Imports System.Text.RegularExpressions
Imports Microsoft.Data.Sqlite

''' <summary>
''' Resultado de una sentencia: columnas y filas si devuelve datos, y las filas afectadas.
''' </summary>
Public Class Resultado
    Public Nombres As New List(Of String)
    Public Tipos As New List(Of String)
    Public Filas As New List(Of Object())
    Public Afectadas As Integer
    Public ReadOnly Property TieneDatos As Boolean
        Get
            Return Nombres.Count > 0
        End Get
    End Property
End Class

Public Class Catalogo
    Implements IDisposable

    Public Shared CarpetaDatos As String
    Private Shared ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
    Private ReadOnly conexion As SqliteConnection
    Private ReadOnly nombre As String

    Public Sub New(nombreCatalogo As String)
        nombre = nombreCatalogo
        Dim ruta = Path.Combine(CarpetaDatos, nombre & ".db")
        ' A catalog with no file behind it opens as an empty in-memory database that is lost on
        ' Dispose, while SQL Server refuses a login to a database that does not exist.
        conexion = New SqliteConnection("Data Source=" & If(File.Exists(ruta), ruta, ":memory:"))
        conexion.Open()
        ' CONVERT con estilo: 1 da importes "1,500.00" y 103 fechas "dd/mm/yyyy".
        conexion.CreateFunction("convertir", Function(valor As Object, estilo As Long) As Object
                                                 If valor Is Nothing OrElse IsDBNull(valor) Then Return Nothing
                                                 Dim fecha As Date
                                                 ' Only two cases are handled: style 1 formats any
                                                 ' number with thousands separators, and any other
                                                 ' style turns a parseable date string into
                                                 ' dd/MM/yyyy. So style 103 and every other style act
                                                 ' alike here, unlike SQL Server.
                                                 If estilo = 1 Then Return Convert.ToDouble(valor, Inv).ToString("#,##0.00", Inv)
                                                 If TypeOf valor Is String AndAlso Date.TryParse(valor, Inv, DateTimeStyles.None, fecha) Then Return fecha.ToString("dd/MM/yyyy")
                                                 Return Convert.ToString(valor, Inv)
                                             End Function)
    End Sub

    ''' <summary>
    ''' Crea el fichero del catálogo si no existe: el esquema de sql/ y, si hay, la semilla de este
    ''' sustituto (Semilla.catalogo.sql junto al ejecutable).
    ''' </summary>
    Public Shared Sub Crear(nombreCatalogo As String, ficheroEsquema As String)
        Dim ruta = Path.Combine(CarpetaDatos, nombreCatalogo & ".db")
        If File.Exists(ruta) Then Return
        Using nueva As New SqliteConnection("Data Source=" & ruta)
            nueva.Open()
            Using cmd = nueva.CreateCommand()
                cmd.CommandText = "CREATE TABLE _procedimientos (nombre TEXT PRIMARY KEY COLLATE NOCASE, texto TEXT)"
                cmd.ExecuteNonQuery()
            End Using
        End Using
        Using cat As New Catalogo(nombreCatalogo)
            Dim semilla = Path.Combine(AppContext.BaseDirectory, "Semilla." & nombreCatalogo & ".sql")
            For Each fichero In {ficheroEsquema, semilla}
                If Not File.Exists(fichero) Then Continue For
                Dim texto = Regex.Replace(File.ReadAllText(fichero), "^\s*--.*$", "", RegexOptions.Multiline)
                For Each lote In Regex.Split(texto, "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
                    If lote.Trim() <> "" Then cat.Ejecutar(lote, New Dictionary(Of String, Object))
                Next
            Next
        End Using
        Console.WriteLine("Creada la base de datos " & nombreCatalogo)
    End Sub

    ''' <summary>
    ''' Ejecuta un lote de texto (SQLBatch o sp_executesql); un CREATE PROCEDURE se guarda.
    ''' </summary>
    Public Function Ejecutar(texto As String, parametros As Dictionary(Of String, Object)) As List(Of Resultado)
        Dim resultados As New List(Of Resultado)
        Dim m = Regex.Match(texto, "^\s*CREATE\s+PROC(EDURE)?\s+(\[?dbo\]?\.)?\[?(\w+)", RegexOptions.IgnoreCase)
        If m.Success Then
            Dim valores As New Dictionary(Of String, Object) From {{"@n", m.Groups(3).Value}, {"@t", texto}}
            ' The procedure is only stored as text, with no check of its body, while SQL Server
            ' parses the body and rejects syntax errors when the procedure is created.
            resultados.Add(EjecutarSentencia("INSERT INTO _procedimientos (nombre, texto) VALUES (@n, @t)", valores))
            Return resultados
        End If
        For Each sentencia In Sentencias(texto)
            resultados.Add(EjecutarSentencia(Traducir(sentencia), parametros))
        Next
        Return resultados
    End Function

    ''' <summary>
    ''' Ejecuta un procedimiento guardado: comprueba los parámetros, aplica los valores por defecto
    ''' y los tipos declarados, y ejecuta su cuerpo sentencia a sentencia (SET @x = ... incluido).
    ''' Devuelve en salidas los parámetros OUTPUT con su tipo.
    ''' </summary>
    Public Function EjecutarProcedimiento(nombreProc As String, argumentos As Dictionary(Of String, Object), salidas As List(Of (Nombre As String, Tipo As String, Valor As Object))) As List(Of Resultado)
        nombreProc = Regex.Replace(nombreProc, "^.*\.|\[|\]", "")
        Dim buscar = EjecutarSentencia("SELECT texto FROM _procedimientos WHERE nombre = @n", New Dictionary(Of String, Object) From {{"@n", nombreProc}})
        If buscar.Filas.Count = 0 Then Throw New ArgumentException("No se encuentra el procedimiento almacenado '" & nombreProc & "'.")
        Dim m = Regex.Match(CStr(buscar.Filas(0)(0)), "^\s*CREATE\s+PROC(EDURE)?\s+\S+(.*?)\bAS\b(.*)$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        Dim variables As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Dim tipos As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For Each declaracion In Partes(m.Groups(2).Value.Trim().TrimStart("("c).TrimEnd(")"c))
            Dim d = Regex.Match(declaracion, "(@\w+)\s+(\w+)(\s*\([^)]*\))?(\s*=\s*(\S+))?\s*(OUT|OUTPUT)?\s*$", RegexOptions.IgnoreCase)
            If Not d.Success Then Continue For
            Dim p = d.Groups(1).Value, tipo = d.Groups(2).Value.ToLowerInvariant()
            tipos(p) = tipo
            If argumentos.ContainsKey(p) Then
                variables(p) = ValorSqlite(argumentos(p), tipo)
            ElseIf d.Groups(5).Success Then
                Dim defecto = d.Groups(5).Value
                variables(p) = If(defecto.ToUpperInvariant() = "NULL", DBNull.Value, ValorSqlite(defecto.Trim("'"c), tipo))
            ElseIf Not d.Groups(6).Success Then
                Throw New ArgumentException("El procedimiento '" & nombreProc & "' espera el parámetro '" & p & "', que no se ha proporcionado.")
            Else
                variables(p) = DBNull.Value
            End If
            If d.Groups(6).Success Then salidas.Add((p, tipo, Nothing))
        Next
        For Each p In argumentos.Keys
            If Not tipos.ContainsKey(p) Then Throw New ArgumentException("El procedimiento '" & nombreProc & "' tiene demasiados argumentos: " & p)
        Next
        Dim resultados As New List(Of Resultado)
        For Each sentencia In Sentencias(m.Groups(3).Value)
            Dim asignacion = Regex.Match(sentencia, "^\s*SET\s+(@\w+)\s*=\s*(.*)$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            If asignacion.Success Then
                Dim r = EjecutarSentencia(Traducir("SELECT " & asignacion.Groups(2).Value), variables)
                Dim v = asignacion.Groups(1).Value
                variables(v) = ValorSqlite(r.Filas(0)(0), tipos(v))
            Else
                resultados.Add(EjecutarSentencia(Traducir(sentencia), variables))
            End If
        Next
        For i = 0 To salidas.Count - 1
            salidas(i) = (salidas(i).Nombre, salidas(i).Tipo, variables(salidas(i).Nombre))
        Next
        Return resultados
    End Function

    Private Function EjecutarSentencia(sql As String, parametros As Dictionary(Of String, Object)) As Resultado
        Dim res As New Resultado, crudos As New List(Of String)
        Using cmd = conexion.CreateCommand()
            cmd.CommandText = sql
            For Each p In parametros
                cmd.Parameters.AddWithValue(p.Key, ValorSqlite(p.Value, ""))
            Next
            Using lector = cmd.ExecuteReader()
                For i = 0 To lector.FieldCount - 1
                    res.Nombres.Add(lector.GetName(i))
                    res.Tipos.Add(TipoDeclarado(lector.GetDataTypeName(i)))
                    crudos.Add(lector.GetDataTypeName(i))
                Next
                While lector.Read()
                    Dim fila(lector.FieldCount - 1) As Object
                    lector.GetValues(fila)
                    res.Filas.Add(fila)
                End While
                res.Afectadas = Math.Max(lector.RecordsAffected, 0)
            End Using
        End Using
        ' Una columna sin tipo declarado (una expresión o un IDENTITY) toma el tipo de sus valores.
        For columna = 0 To res.Tipos.Count - 1
            Dim c = columna
            If res.Tipos(c) IsNot Nothing Then Continue For
            Dim valores = res.Filas.Select(Function(f) f(c)).Where(Function(v) Not IsDBNull(v)).ToList()
            Dim tipo = If(crudos(c) = "INTEGER", "int", If(crudos(c) = "REAL", "float", "nvarchar"))
            If valores.Count > 0 Then
                If TypeOf valores(0) Is Long Then
                    tipo = If(valores.All(Function(v) CLng(v) >= Integer.MinValue AndAlso CLng(v) <= Integer.MaxValue), "int", "bigint")
                ElseIf TypeOf valores(0) Is Double Then
                    tipo = "float"
                ElseIf Regex.IsMatch(valores(0).ToString(), "^\d{4}-\d\d-\d\d \d\d:\d\d:\d\d$") Then
                    tipo = "datetime"
                ElseIf Regex.IsMatch(valores(0).ToString(), "^\d{4}-\d\d-\d\d$") Then
                    tipo = "date"
                End If
            End If
            res.Tipos(c) = tipo
        Next
        Return res
    End Function

    ''' <summary>
    ''' Tipo de la columna tal como lo escribe el esquema; Nothing si SQLite no lo sabe.
    ''' </summary>
    Private Shared Function TipoDeclarado(declarado As String) As String
        Dim d = declarado.ToLowerInvariant()
        ' Declared types not listed here, such as decimal or money, come back as nvarchar, while
        ' SQL Server reports each column with its own type.
        If d = "integer" OrElse d = "real" OrElse d = "text" OrElse d = "blob" Then Return Nothing
        If d.StartsWith("bigint") Then Return "bigint"
        If d.Contains("int") Then Return "int"
        If d.StartsWith("bit") Then Return "bit"
        If d = "float" OrElse d = "datetime" OrElse d = "date" OrElse d = "time" Then Return d
        Return "nvarchar"
    End Function

    ''' <summary>
    ''' Valor que se guarda en SQLite: fechas y horas como texto ordenable, bit como 0/1, y
    ''' convertido al tipo declarado del parámetro si lo hay (como hace SQL Server).
    ''' </summary>
    Public Shared Function ValorSqlite(valor As Object, tipo As String) As Object
        If valor Is Nothing OrElse IsDBNull(valor) Then Return DBNull.Value
        Select Case tipo
            Case "int", "bigint"
                If TypeOf valor Is String AndAlso valor.Trim() = "" Then Return 0L
                If TypeOf valor Is Boolean Then Return If(valor, 1L, 0L)
                Return Convert.ToInt64(If(TypeOf valor Is String, Convert.ToDouble(valor, Inv), valor), Inv)
            Case "bit"
                Return If(TypeOf valor Is Boolean, If(valor, 1L, 0L), If(Convert.ToDouble(valor, Inv) <> 0, 1L, 0L))
            Case "float"
                Return Convert.ToDouble(valor, Inv)
            Case "date", "datetime"
                Dim fecha = If(TypeOf valor Is Date, CDate(valor), Date.Parse(valor.ToString(), Inv))
                Return fecha.ToString(If(tipo = "date" OrElse fecha.TimeOfDay = TimeSpan.Zero, "yyyy-MM-dd", "yyyy-MM-dd HH:mm:ss"), Inv)
            Case "time"
                Return ComoHora(valor).ToString("hh\:mm\:ss", Inv)
            Case "nvarchar", "varchar"
                Return Convert.ToString(valor, Inv)
        End Select
        If TypeOf valor Is Boolean Then Return ValorSqlite(valor, "bit")
        If TypeOf valor Is Date Then Return ValorSqlite(valor, "datetime")
        If TypeOf valor Is TimeSpan Then Return ValorSqlite(valor, "time")
        Return valor
    End Function

    Public Shared Function ComoHora(valor As Object) As TimeSpan
        If TypeOf valor Is TimeSpan Then Return CType(valor, TimeSpan)
        If TypeOf valor Is Date Then Return CDate(valor).TimeOfDay
        Dim texto = valor.ToString()
        Return If(texto.Contains("-"), Date.Parse(texto, Inv).TimeOfDay, TimeSpan.Parse(texto, Inv))
    End Function

    ''' <summary>
    ''' Traduce una sentencia T-SQL a SQLite: dbo., + de cadenas, CAST/CONVERT, GETDATE(),
    ''' TOP n, IDENTITY, SCOPE_IDENTITY(), sysdatabases y ALTER TABLE ... ADD.
    ''' </summary>
    Public Function Traducir(sql As String) As String
        sql = Regex.Replace(sql, "\bdbo\.", "", RegexOptions.IgnoreCase)
        sql = Regex.Replace(sql, "'\s*\+", "' ||")
        sql = Regex.Replace(sql, "\+\s*'", "|| '")
        sql = TraducirConversiones(sql)
        ' La nube da la hora UTC; la base local, la hora del equipo.
        Dim ahora = If(nombre = "TPVMaqu", "'now'", "'now','localtime'")
        sql = Regex.Replace(sql, "GETDATE\(\)\s*-\s*(\d+)", "datetime(" & ahora & ",'-$1 days')", RegexOptions.IgnoreCase)
        sql = Regex.Replace(sql, "GETDATE\(\)", "datetime(" & ahora & ")", RegexOptions.IgnoreCase)
        sql = Regex.Replace(sql, "SCOPE_IDENTITY\(\)", "last_insert_rowid()", RegexOptions.IgnoreCase)
        sql = Regex.Replace(sql, "\b(big)?int\s+IDENTITY\s*(\([^)]*\))?(\s+NOT\s+NULL)?(\s+PRIMARY\s+KEY)?", "INTEGER PRIMARY KEY AUTOINCREMENT", RegexOptions.IgnoreCase)
        sql = Regex.Replace(sql, "^(\s*ALTER\s+TABLE\s+\S+\s+ADD)\s+(?!COLUMN\b)", "$1 COLUMN ", RegexOptions.IgnoreCase)
        If Regex.IsMatch(sql, "\bsysdatabases\b", RegexOptions.IgnoreCase) Then
            Dim bases = Directory.GetFiles(CarpetaDatos, "*.db").Select(Function(f) " UNION ALL SELECT '" & Path.GetFileNameWithoutExtension(f) & "'")
            ' The replacement has only a name column: one row for master and one for each .db file
            ' in the data folder, with none of the other columns of SQL Server's sysdatabases.
            sql = Regex.Replace(sql, "\b(master\.\.)?sysdatabases\b", "(SELECT 'master' AS name" & String.Concat(bases) & ")", RegexOptions.IgnoreCase)
        End If
        ' Columnas calificadas sin alias (tabla.columna) toman alias, para que ORDER BY columna las halle.
        Dim lista = Regex.Match(sql, "^\s*SELECT\s+(DISTINCT\s+)?(.*?)\s+FROM\b", RegexOptions.IgnoreCase Or RegexOptions.Singleline).Groups(2)
        If lista.Success Then
            Dim columnas = Partes(lista.Value).Select(Function(c) Regex.Replace(c, "^(\s*[\w.]+\.(\w+))\s*$", "$1 AS $2"))
            sql = sql.Substring(0, lista.Index) & String.Join(",", columnas) & sql.Substring(lista.Index + lista.Length)
        End If
        Dim top = Regex.Match(sql, "^(\s*SELECT)\s+TOP\s*\(?(\d+)\)?(.*?);?\s*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        If top.Success Then sql = top.Groups(1).Value & top.Groups(3).Value & " LIMIT " & top.Groups(2).Value
        Return sql
    End Function

    ''' <summary>
    ''' CAST(x AS tipo) y CONVERT(tipo, x[, estilo]), de la última a la primera para que las
    ''' anidadas se traduzcan antes que las que las contienen.
    ''' </summary>
    Private Shared Function TraducirConversiones(sql As String) As String
        Dim patron As New Regex("\b(CAST|CONVERT)\s*\(", RegexOptions.IgnoreCase Or RegexOptions.RightToLeft)
        Dim m = patron.Match(sql)
        While m.Success
            Dim inicio = m.Index + m.Length
            Dim fin = Cierre(sql, inicio)
            Dim trozos = Partes(sql.Substring(inicio, fin - inicio))
            Dim expresion As String, tipo As String, traducida As String
            If m.Groups(1).Value.ToUpperInvariant() = "CAST" Then
                Dim k = trozos(0).LastIndexOf(" AS ", StringComparison.OrdinalIgnoreCase)
                expresion = trozos(0).Substring(0, k)
                tipo = trozos(0).Substring(k + 4)
            Else
                tipo = trozos(0)
                expresion = trozos(1)
            End If
            tipo = tipo.Trim().ToLowerInvariant()
            If trozos.Count > 2 AndAlso m.Groups(1).Value.ToUpperInvariant() = "CONVERT" Then
                traducida = "convertir(" & expresion & "," & trozos(2) & ")"
            ElseIf tipo = "date" OrElse tipo = "datetime" Then
                traducida = tipo & "(" & expresion & ")"
            ElseIf tipo.Contains("char") Then
                traducida = "CAST(" & expresion & " AS TEXT)"
            ElseIf tipo.Contains("int") Then
                traducida = "CAST(" & expresion & " AS INTEGER)"
            Else
                traducida = "CAST(" & expresion & " AS REAL)"
            End If
            sql = sql.Substring(0, m.Index) & traducida & sql.Substring(fin + 1)
            m = patron.Match(sql, m.Index)
        End While
        Return sql
    End Function

    ''' <summary>
    ''' Posición del paréntesis que cierra el abierto justo antes de inicio.
    ''' </summary>
    Private Shared Function Cierre(texto As String, inicio As Integer) As Integer
        Dim nivel = 1, i = inicio
        Do
            Select Case texto(i)
                Case "'"c : i = Comilla(texto, i)
                Case "("c : nivel += 1
                Case ")"c : nivel -= 1
            End Select
            If nivel = 0 Then Return i
            i += 1
        Loop
    End Function

    ''' <summary>
    ''' Parte un texto por un separador que no esté entre comillas ni entre paréntesis.
    ''' </summary>
    Private Shared Function Partes(texto As String, Optional separador As Char = ","c) As List(Of String)
        Dim lista As New List(Of String)
        Dim nivel = 0, desde = 0, i = 0
        While i < texto.Length
            Select Case texto(i)
                Case "'"c : i = Comilla(texto, i)
                Case "("c : nivel += 1
                Case ")"c : nivel -= 1
                Case separador
                    If nivel = 0 Then lista.Add(texto.Substring(desde, i - desde)) : desde = i + 1
            End Select
            i += 1
        End While
        lista.Add(texto.Substring(desde))
        Return lista
    End Function

    ''' <summary>
    ''' Posición de la comilla que cierra la abierta en i (o el final, si falta).
    ''' </summary>
    Private Shared Function Comilla(texto As String, i As Integer) As Integer
        i = texto.IndexOf("'"c, i + 1)
        Return If(i < 0, texto.Length, i)
    End Function

    Private Shared Function Sentencias(texto As String) As IEnumerable(Of String)
        ' Statements are split only at semicolons outside quotes and parentheses. Unlike SQL
        ' Server, two statements on separate lines with no semicolon between them reach SQLite as
        ' one statement.
        Return Partes(texto, ";"c).Where(Function(s) s.Trim() <> "")
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        conexion.Dispose()
    End Sub
End Class
