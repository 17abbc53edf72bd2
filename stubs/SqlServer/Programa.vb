' Stand-in for Microsoft SQL Server (TDS server that forwards to PostgreSQL).
' Start: dotnet run --project stubs/SqlServer -- [years...]   (settings in SqlServer.ini beside
' this file: Puerto, Password (for sa), Postgres (Npgsql connection string), Esquemas (folder of the
' schema scripts, relative to the ini), Licencia, Anos). One log line per connection and statement.
' Programa: settings, creation of the databases from src/BaseDatos, the listener,
' the lower->original name map and the few T-SQL rewrites the program needs.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text.RegularExpressions
Imports System.Threading
Imports Npgsql

Module Programa
    Public Puerto As Integer = 14330
    Public Clave As String = ""
    Public PgBase As String = "Host=127.0.0.1;Port=5432;Username=postgres;Password=postgres"
    Public Nombres As New Dictionary(Of String, String)   ' identifier in lower case -> as written

    Sub Main(args As String())
        ' SqlServer.ini is beside the project; from bin/Debug/net10.0 walk up until found.
        Dim dir = AppContext.BaseDirectory
        Do While dir IsNot Nothing AndAlso Not File.Exists(Path.Combine(dir, "SqlServer.ini"))
            dir = Path.GetDirectoryName(dir.TrimEnd(Path.DirectorySeparatorChar))
        Loop
        If dir Is Nothing Then Console.WriteLine("SqlServer.ini not found") : Environment.Exit(1)
        Dim cfg As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For Each linea In File.ReadAllLines(Path.Combine(dir, "SqlServer.ini"))
            Dim i = linea.IndexOf("="c)
            If i > 0 AndAlso Not linea.TrimStart.StartsWith(";") AndAlso Not linea.TrimStart.StartsWith("#") Then
                cfg(linea.Substring(0, i).Trim) = linea.Substring(i + 1).Trim
            End If
        Next
        If cfg.ContainsKey("Puerto") Then Puerto = CInt(cfg("Puerto"))
        If cfg.ContainsKey("Password") Then Clave = cfg("Password")
        If cfg.ContainsKey("Postgres") Then PgBase = cfg("Postgres")
        Dim licencia = If(cfg.ContainsKey("Licencia"), cfg("Licencia"), "")
        Dim anos As New List(Of String)
        If cfg.ContainsKey("Anos") Then anos.AddRange(cfg("Anos").Split({","c, " "c}, StringSplitOptions.RemoveEmptyEntries))
        For Each a In args
            If Not anos.Contains(a) Then anos.Add(a)
        Next
        Dim esquemas = Path.GetFullPath(Path.Combine(dir, If(cfg.ContainsKey("Esquemas"), cfg("Esquemas"), ".")))
        Try
            CreaBases(esquemas, licencia, anos)
        Catch ex As Exception
            Console.WriteLine("PostgreSQL: " & ex.Message) : Environment.Exit(1)
        End Try

        Dim l As New TcpListener(IPAddress.Loopback, Puerto)
        l.Start()
        Console.WriteLine($"SQL Server stand-in listening on 127.0.0.1,{Puerto} -> PostgreSQL")
        Dim n = 0
        Do
            Dim c = l.AcceptTcpClient()
            c.NoDelay = True
            n += 1
            Dim s As New Sesion(c, n)
            Dim t As New Thread(AddressOf s.Atiende) With {.IsBackground = True}
            t.Start()
        Loop
    End Sub

    Function Conexion(base As String) As NpgsqlConnection
        ' No Npgsql pool: each PostgreSQL session lives as long as its TDS connection, so idle
        ' connections never keep a database from being dropped.
        Dim b As New NpgsqlConnectionStringBuilder(PgBase) With {.Database = base, .Pooling = False}
        Dim c As New NpgsqlConnection(b.ConnectionString)
        c.Open()
        Return c
    End Function

    ' Each script's first line is "-- Base: <pattern>" with {licencia} and {ano}. Missing databases
    ' are created (name kept exactly) and the script is run in them; existing ones are left alone.
    Sub CreaBases(carpeta As String, licencia As String, anos As List(Of String))
        If Not Directory.Exists(carpeta) Then Console.WriteLine("No schema folder " & carpeta) : Return
        Using adm = Conexion("postgres")
            For Each f In Directory.GetFiles(carpeta, "*.sql").OrderBy(Function(x) x)
                Dim texto = File.ReadAllText(f)
                Aprende(texto)
                Dim m = Regex.Match(texto, "^\s*--\s*Base:\s*(\S+)", RegexOptions.IgnoreCase)
                If Not m.Success Then Continue For
                Dim patron = m.Groups(1).Value.Replace("{licencia}", licencia)
                Dim bases = If(patron.Contains("{ano}"), anos.Select(Function(a) patron.Replace("{ano}", a)).ToList, New List(Of String) From {patron})
                For Each b In bases
                    Dim q As New NpgsqlCommand("SELECT 1 FROM pg_database WHERE datname = @n", adm)
                    q.Parameters.AddWithValue("n", b)
                    If q.ExecuteScalar() IsNot Nothing Then Continue For
                    Dim quoted = """" & b.Replace("""", """""") & """"
                    Call New NpgsqlCommand("CREATE DATABASE " & quoted, adm).ExecuteNonQuery()
                    Try
                        Using c = Conexion(b)
                            Call New NpgsqlCommand(texto, c) With {.CommandTimeout = 0}.ExecuteNonQuery()
                        End Using
                        Console.WriteLine($"Created database {b} from {Path.GetFileName(f)}")
                    Catch ex As Exception
                        Console.WriteLine($"Script {Path.GetFileName(f)} failed in {b}: {ex.Message}; database dropped")
                        NpgsqlConnection.ClearAllPools()
                        Call New NpgsqlCommand("DROP DATABASE " & quoted, adm).ExecuteNonQuery()
                    End Try
                Next
            Next
        End Using
    End Sub

    ' Remembers the mixed-case spelling of identifiers (schema scripts and statement text).
    Sub Aprende(texto As String)
        SyncLock Nombres
            For Each m As Match In Regex.Matches(texto, "[A-Za-z_][A-Za-z0-9_]*")
                Dim baja = m.Value.ToLowerInvariant
                If m.Value <> baja AndAlso Not Nombres.ContainsKey(baja) Then Nombres(baja) = m.Value
            Next
        End SyncLock
    End Sub

    Function Original(nombre As String) As String
        If nombre = "?column?" Then Return ""
        SyncLock Nombres
            If Nombres.ContainsKey(nombre) Then Return Nombres(nombre)
        End SyncLock
        Return nombre
    End Function

    ' Splits a batch on ';' outside quotes.
    Function Parte(sql As String) As List(Of String)
        Dim r As New List(Of String), ini = 0, enComilla = False
        For i = 0 To sql.Length
            If i = sql.Length OrElse (sql(i) = ";"c AndAlso Not enComilla) Then
                Dim s = sql.Substring(ini, i - ini).Trim
                If s <> "" Then r.Add(s)
                ini = i + 1
            ElseIf sql(i) = "'"c Then
                enComilla = Not enComilla
            End If
        Next
        Return r
    End Function

    ' T-SQL -> PostgreSQL, only what QuaneNix sends. Rewrites touch text outside '...' literals.
    Function Traduce(s As String) As String
        Dim m = Regex.Match(s, "^EXEC(UTE)?\s+(\w+)\s*(.*)$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        If m.Success Then s = "SELECT * FROM " & m.Groups(2).Value & "(" & m.Groups(3).Value & ")"
        s = Regex.Replace(s, "^DELETE\s+(?!FROM\b)", "DELETE FROM ", RegexOptions.IgnoreCase)
        Dim partes = s.Split("'"c)
        For i = 0 To partes.Length - 1 Step 2
            partes(i) = Regex.Replace(partes(i), "\bLEN\s*\(", "length(", RegexOptions.IgnoreCase)
        Next
        Return String.Join("'", partes)
    End Function
End Module
