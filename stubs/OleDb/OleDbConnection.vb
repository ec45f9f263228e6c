' Stand-in for the OLE DB providers (SQLOLEDB, ACE/Jet) and their servers:
' hands statements to SQLite through Mono.Data.Sqlite.
Imports System.Collections.Generic
Imports System.Globalization
Imports System.IO
Imports System.Linq
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Implements IDisposable

        Private _cn As SqliteConnection

        Public Sub New(connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public Property ConnectionString As String = ""

        Public ReadOnly Property DataSource As String
            Get
                Return Valor("Data Source")
            End Get
        End Property

        Public ReadOnly Property Database As String
            Get
                Return Valor("Initial Catalog")
            End Get
        End Property

        Public ReadOnly Property State As ConnectionState
            Get
                Return If(_cn Is Nothing, ConnectionState.Closed, ConnectionState.Open)
            End Get
        End Property

        ' Value of a key in the connection string ("" when absent).
        Private Function Valor(clave As String) As String
            For Each par In If(ConnectionString, "").Split(";"c)
                Dim i = par.IndexOf("="c)
                If i > 0 AndAlso String.Equals(par.Substring(0, i).Trim(), clave, StringComparison.OrdinalIgnoreCase) Then
                    Return par.Substring(i + 1).Trim().Trim(""""c, "'"c)
                End If
            Next
            Return ""
        End Function

        ' SQLite file behind the connection string.
        Private Function Archivo() As String
            Dim prov = Valor("Provider"), dir = AppDomain.CurrentDomain.BaseDirectory
            If prov.StartsWith("SQLOLEDB", StringComparison.OrdinalIgnoreCase) OrElse
               If(ConnectionString, "").IndexOf("Initial Catalog", StringComparison.OrdinalIgnoreCase) >= 0 Then
                If Database = "" Then Throw New InvalidOperationException("OleDbConnection: no Initial Catalog in the connection string.")
                Return Path.Combine(dir, Database & ".db")
            End If
            If prov.StartsWith("Microsoft.ACE.OLEDB", StringComparison.OrdinalIgnoreCase) OrElse
               prov.StartsWith("Microsoft.Jet.OLEDB", StringComparison.OrdinalIgnoreCase) Then
                Dim ds = DataSource.Replace("\"c, "/"c)
                If ds = "" Then Throw New InvalidOperationException("OleDbConnection: no Data Source in the connection string.")
                Return If(Path.IsPathRooted(ds), ds, Path.Combine(dir, ds))
            End If
            Throw New InvalidOperationException("OleDbConnection: unsupported connection string '" & ConnectionString &
                "'; expected Provider=SQLOLEDB (with Initial Catalog) or Microsoft.ACE.OLEDB / Microsoft.Jet.OLEDB (with Data Source).")
        End Function

        ''' <summary>
        ''' Opening an already open connection returns quietly in this stub, where the real
        ''' OleDbConnection throws InvalidOperationException. A missing database file is created and
        ''' Esquema.sql is run on it, with the file deleted if that fails, where the real providers
        ''' fail to open.
        ''' </summary>
        Public Sub Open()
            If _cn IsNot Nothing Then Return
            Dim ruta = Archivo(), nuevo = Not File.Exists(ruta)
            Dim carpeta = Path.GetDirectoryName(ruta)
            If nuevo AndAlso carpeta <> "" Then Directory.CreateDirectory(carpeta)
            Dim cn As New SqliteConnection("Data Source=" & ruta)
            cn.Open()
            _cn = cn
            Dim esquema = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Esquema.sql")
            If nuevo AndAlso File.Exists(esquema) Then
                Try
                    Ejecutar(File.ReadAllText(esquema))
                Catch
                    Close()
                    File.Delete(ruta)
                    Throw
                End Try
            End If
        End Sub

        Public Sub Close()
            If _cn IsNot Nothing Then _cn.Dispose()
            _cn = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

        ' Runs a query; column types are decided from the values read.
        Friend Function Consultar(sql As String, ParamArray valores() As Object) As DataTable
            ' The real OleDbConnection has no such method, and OleDb keeps the provider's column
            ' types. Here each column is typed from the values read: 3 and 4 give Long, 3 and 4.5
            ' give Double, and numbers mixed with text give Object.
            Dim dt As New DataTable()
            If String.IsNullOrWhiteSpace(sql) Then Return dt
            Dim filas As New List(Of Object())
            Using cmd = Comando(Reescribir(sql), If(valores, {}), 0), rd = cmd.ExecuteReader()
                For i = 0 To rd.FieldCount - 1
                    Dim n = rd.GetName(i)
                    While dt.Columns.Contains(n) : n &= "1" : End While
                    dt.Columns.Add(n, GetType(Object))
                Next
                While rd.Read()
                    Dim f(rd.FieldCount - 1) As Object
                    For i = 0 To f.Length - 1
                        Try
                            f(i) = rd.GetValue(i)
                        Catch ex As FormatException ' text in a DATETIME column that does not parse
                            f(i) = rd.GetString(i)
                        End Try
                    Next
                    filas.Add(f)
                End While
            End Using
            For Each col As DataColumn In dt.Columns
                Dim c = col.Ordinal
                Dim vs = filas.Select(Function(r) r(c)).Where(Function(v) Not TypeOf v Is DBNull).ToList()
                Dim entero = Function(v As Object) TypeOf v Is Long OrElse TypeOf v Is Integer OrElse TypeOf v Is Short OrElse TypeOf v Is Byte
                Dim real = Function(v As Object) TypeOf v Is Double OrElse TypeOf v Is Single OrElse TypeOf v Is Decimal
                Dim tipo = GetType(Object)
                If vs.Count = 0 Then
                ElseIf vs.All(entero) Then
                    tipo = GetType(Long)
                ElseIf vs.All(Function(v) entero(v) OrElse real(v)) Then
                    tipo = GetType(Double)
                ElseIf vs.All(Function(v) TypeOf v Is String) Then
                    tipo = GetType(String)
                End If
                col.DataType = tipo
            Next
            For Each f In filas
                dt.Rows.Add(f)
            Next
            Return dt
        End Function

        ' Runs one or more ";"-separated statements; returns rows affected.
        Friend Function Ejecutar(sql As String, ParamArray valores() As Object) As Integer
            ' Also absent from the real class. A script of several statements runs one by one, and
            ' the values are used up in order across their ? marks.
            If String.IsNullOrWhiteSpace(sql) Then Return 0
            Dim total = 0, usados = 0
            For Each s In Partir(sql)
                Using cmd = Comando(Reescribir(s), If(valores, {}), usados)
                    usados += cmd.Parameters.Count
                    total += Math.Max(0, cmd.ExecuteNonQuery())
                End Using
            Next
            Return total
        End Function

        ' Command with its "?" placeholders bound from valores starting at desde.
        Private Function Comando(sql As String, valores() As Object, desde As Integer) As SqliteCommand
            If _cn Is Nothing Then Throw New InvalidOperationException("OleDbConnection: the connection is not open.")
            Dim cmd = _cn.CreateCommand()
            cmd.CommandText = sql
            ' OleDb fails when a ? has no value, but here a missing value binds as NULL. Dates go
            ' in as invariant yyyy-MM-dd HH:mm:ss text and booleans as 1 or 0.
            For i = 1 To Mascara(sql).Count(Function(c) c = "?"c)
                Dim v = If(desde < valores.Length, valores(desde), Nothing)
                desde += 1
                If TypeOf v Is Date Then v = CDate(v).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
                If TypeOf v Is Boolean Then v = If(CBool(v), 1L, 0L)
                cmd.Parameters.Add(New SqliteParameter With {.Value = If(v, DBNull.Value)})
            Next
            Return cmd
        End Function

        ' Statements of a script: "--" comment lines dropped, split at ";" outside literals.
        Private Shared Function Partir(sql As String) As List(Of String)
            sql = String.Join(vbLf, sql.Split({vbCrLf, vbLf}, StringSplitOptions.None).Where(Function(l) Not l.TrimStart().StartsWith("--")))
            Dim m = Mascara(sql), res As New List(Of String), p = 0
            For i = 0 To m.Length
                If i = m.Length OrElse m(i) = ";"c Then
                    If sql.Substring(p, i - p).Trim() <> "" Then res.Add(sql.Substring(p, i - p))
                    p = i + 1
                End If
            Next
            Return res
        End Function

        ' Same-length copy of sql with the inside of '...' literals turned into "_".
        Private Shared Function Mascara(sql As String) As String
            Dim sb As New StringBuilder(sql), dentro = False
            For i = 0 To sb.Length - 1
                If sb(i) = "'"c Then
                    If dentro AndAlso i + 1 < sb.Length AndAlso sb(i + 1) = "'"c Then
                        sb(i) = "_"c : sb(i + 1) = "_"c : i += 1
                    Else
                        dentro = Not dentro
                    End If
                ElseIf dentro Then
                    sb(i) = "_"c
                End If
            Next
            Return sb.ToString()
        End Function

        ' SQL Server / Access syntax turned into SQLite syntax.
        Private Shared Function Reescribir(sql As String) As String
            ' The real providers pass SQL to the server as written. Here only these forms are
            ' rewritten for SQLite: WITH (NOLOCK) is dropped, isnull becomes ifnull, CONVERT and
            ' date FORMAT become CAST, ROUND or strftime, and + next to a string literal becomes
            ' ||.
            sql = Sustituir(sql, "\s*\bWITH\s*\(\s*NOLOCK\s*\)", Function(s) "")
            sql = Sustituir(sql, "\bisnull\s*\(", Function(s) "ifnull(")
            sql = Funcion(sql, "CONVERT", AddressOf Convertir)
            sql = Funcion(sql, "FORMAT", AddressOf Formatear)
            Return Sustituir(sql, "(?<='\s*)\+|\+(?=\s*')", Function(s) "||")
        End Function

        ' Regex replace on code outside string literals.
        Private Shared Function Sustituir(sql As String, patron As String, f As Func(Of String, String)) As String
            Dim sb As New StringBuilder(), p = 0
            For Each x As Match In Regex.Matches(Mascara(sql), patron, RegexOptions.IgnoreCase)
                sb.Append(sql, p, x.Index - p).Append(f(sql.Substring(x.Index, x.Length)))
                p = x.Index + x.Length
            Next
            Return sb.Append(sql.Substring(p)).ToString()
        End Function

        ' Rewrites calls nombre(a, b, ...) with f, splitting arguments at top-level commas.
        Private Shared Function Funcion(sql As String, nombre As String, f As Func(Of String(), String)) As String
            Dim m = Mascara(sql), sb As New StringBuilder(), p = 0
            Dim rx As New Regex("\b" & nombre & "\s*\(", RegexOptions.IgnoreCase)
            Dim x = rx.Match(m, p)
            While x.Success
                Dim args As New List(Of String), d = 0, ini = x.Index + x.Length, i = ini
                While i < m.Length AndAlso Not (m(i) = ")"c AndAlso d = 0)
                    If m(i) = "("c Then d += 1
                    If m(i) = ")"c Then d -= 1
                    If m(i) = ","c AndAlso d = 0 Then args.Add(sql.Substring(ini, i - ini)) : ini = i + 1
                    i += 1
                End While
                If i >= m.Length Then Exit While ' unbalanced: left as is
                args.Add(sql.Substring(ini, i - ini))
                sb.Append(sql, p, x.Index - p).Append(f(args.Select(Function(a) Funcion(a.Trim(), nombre, f)).ToArray()))
                p = i + 1
                x = rx.Match(m, p)
            End While
            Return sb.Append(sql.Substring(p)).ToString()
        End Function

        ' CONVERT(type, expr [, style])
        Private Shared Function Convertir(a As String()) As String
            If a.Length < 2 Then Return "CONVERT(" & String.Join(", ", a) & ")"
            Dim t = a(0).ToUpperInvariant(), e = a(1)
            If a.Length > 2 AndAlso a(2) = "112" Then Return "strftime('%Y%m%d', " & e & ")"
            If Regex.IsMatch(t, "^N?VARCHAR\b|^CHAR\b") Then Return "CAST(" & e & " AS TEXT)"
            Dim d = Regex.Match(t, "^(DECIMAL|NUMERIC)\s*(\(\s*\d+\s*(,\s*(\d+)\s*)?\))?$")
            If d.Success Then Return "ROUND(CAST(" & e & " AS REAL), " & If(d.Groups(4).Success, d.Groups(4).Value, "0") & ")"
            If t = "INT" Then Return "CAST(" & e & " AS INTEGER)"
            Return "CAST(" & e & " AS " & a(0) & ")"
        End Function

        ' FORMAT(expr, 'date pattern') -> strftime
        Private Shared Function Formatear(a As String()) As String
            Dim rx As New Regex("yyyy|MM|dd|HH|mm|ss")
            If a.Length <> 2 OrElse Not a(1).StartsWith("'") OrElse Not rx.IsMatch(a(1)) Then Return "FORMAT(" & String.Join(", ", a) & ")"
            Dim mapa As New Dictionary(Of String, String) From {{"yyyy", "%Y"}, {"MM", "%m"}, {"dd", "%d"}, {"HH", "%H"}, {"mm", "%M"}, {"ss", "%S"}}
            Return "strftime(" & rx.Replace(a(1), Function(x) mapa(x.Value)) & ", " & a(0) & ")"
        End Function

    End Class

End Namespace
