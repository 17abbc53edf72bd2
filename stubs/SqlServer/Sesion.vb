' Stand-in for Microsoft SQL Server (TDS server that forwards to PostgreSQL).
' Sesion: one TDS 7.x client connection (PRELOGIN without TLS, LOGIN7, SQL batch, RPC
' sp_executesql, ATTENTION); each statement runs in the PostgreSQL database of the same name.
Imports System.IO
Imports System.Net.Sockets
Imports System.Numerics
Imports System.Text
Imports System.Text.RegularExpressions
Imports Npgsql
Imports NpgsqlTypes

Class Sesion
    ReadOnly cli As TcpClient, red As NetworkStream, id As Integer
    Dim pg As NpgsqlConnection, base As String = ""
    ReadOnly o As New MemoryStream
    ReadOnly w As New BinaryWriter(o)
    Dim numPaquete As Byte = 1
    ' SQL_Latin1_General_CP1_CI_AS
    Shared ReadOnly Colacion As Byte() = {&H9, &H4, &HD0, &H0, &H34}

    Class Col
        Public Nombre As String, Clase As Char, Tam, Prec, Esc As Integer
    End Class

    Sub New(c As TcpClient, n As Integer)
        cli = c : red = c.GetStream() : id = n
    End Sub

    Sub Log(s As String)
        Console.WriteLine($"[{id}] {s}")
    End Sub

    Sub Atiende()
        Log("connection from " & cli.Client.RemoteEndPoint.ToString)
        Try
            Do
                Dim tipo, estado As Byte
                Dim d = LeeMensaje(tipo, estado)
                If d Is Nothing Then Exit Do
                ' Only the reset acknowledgement (ENVCHANGE type 18) is sent and the PostgreSQL
                ' session is kept with its temporary tables and settings, unlike SQL Server, which
                ' resets session state when this flag is set.
                If (estado And &H18) <> 0 Then
                    ' RESETCONNECTION: nothing kept per session besides the database; acknowledge.
                    B(&HE3) : U16(3) : B(18) : B(0) : B(0)
                End If
                Select Case tipo
                    Case &H12 : Prelogin()
                    Case &H10 : If Not Login(d) Then Exit Do
                    Case &H1 : Ejecuta(Encoding.Unicode.GetString(d, SaltaEncabezados(d), d.Length - SaltaEncabezados(d)), Nothing, False)
                    Case &H3 : Rpc(d)
                    ' Messages are read only after Ejecuta has returned, so an ATTENTION sent
                    ' during a long statement cannot stop it, unlike SQL Server, which cancels the
                    ' running request.
                    Case &H6 : Done(&HFD, &H20, 0, 0)   ' ATTENTION: nothing is running any more
                    Case Else : Fallo(50000, 16, "TDS message type " & tipo & " not supported") : Done(&HFD, 2, 0, 0)
                End Select
                Envia(True)
            Loop
        Catch ex As Exception
            Log("closed: " & ex.Message)
        Finally
            If pg IsNot Nothing Then pg.Dispose()
            cli.Close()
        End Try
        Log("disconnected")
    End Sub

    ' ---------- packets ----------
    Function LeeMensaje(ByRef tipo As Byte, ByRef estado As Byte) As Byte()
        Dim m As New MemoryStream, h(7) As Byte, primero = True
        Do
            If Not Lee(h, 8) Then Return Nothing
            If primero Then tipo = h(0) : estado = h(1) : primero = False
            Dim n = h(2) * 256 + h(3) - 8
            Dim b(n - 1) As Byte
            If Not Lee(b, n) Then Return Nothing
            m.Write(b, 0, n)
        Loop Until (h(1) And 1) = 1
        Return m.ToArray()
    End Function

    Function Lee(b As Byte(), n As Integer) As Boolean
        Dim p = 0
        Do While p < n
            Dim k = red.Read(b, p, n - p)
            If k <= 0 Then Return False
            p += k
        Loop
        Return True
    End Function

    ' Sends what is buffered in packets of 4096 bytes; the last one only when fin.
    Sub Envia(fin As Boolean)
        w.Flush()
        Dim d = o.ToArray(), p = 0
        Do While d.Length - p > 4088 OrElse (fin AndAlso p < d.Length)
            Dim n = Math.Min(4088, d.Length - p), ultimo = fin AndAlso p + n = d.Length
            Dim h As Byte() = {4, CByte(If(ultimo, 1, 0)), CByte((n + 8) >> 8), CByte((n + 8) And 255), 0, CByte(50 + id Mod 200), numPaquete, 0}
            numPaquete = CByte((numPaquete + 1) Mod 256)
            red.Write(h, 0, 8) : red.Write(d, p, n)
            p += n
        Loop
        o.SetLength(0) : o.Write(d, p, d.Length - p)
    End Sub

    Sub B(x As Integer)
        w.Write(CByte(x))
    End Sub
    Sub U16(x As Integer)
        w.Write(CUShort(x))
    End Sub
    Sub BVar(s As String)
        B(s.Length) : w.Write(Encoding.Unicode.GetBytes(s))
    End Sub
    Sub UsVar(s As String)
        U16(s.Length) : w.Write(Encoding.Unicode.GetBytes(s))
    End Sub
    ' Token with a USHORT length: Abre writes the type and a hole, Cierra fills it.
    Function Abre(t As Integer) As Long
        B(t) : U16(0) : w.Flush() : Return o.Position
    End Function
    Sub Cierra(ini As Long)
        w.Flush()
        Dim fin = o.Position
        o.Position = ini - 2 : U16(CInt(fin - ini)) : w.Flush() : o.Position = fin
    End Sub

    Sub Done(t As Integer, estado As Integer, cmd As Integer, filas As Long)
        B(t) : U16(estado) : U16(cmd) : w.Write(filas)
    End Sub

    Sub Fallo(num As Integer, clase As Integer, msg As String)
        Dim p = Abre(&HAA)
        w.Write(num) : B(1) : B(clase) : UsVar(msg) : BVar(Environment.MachineName) : BVar("") : w.Write(1)
        Cierra(p)
    End Sub

    Sub EnvChange(tipo As Integer, nuevo As String, viejo As String)
        Dim p = Abre(&HE3)
        B(tipo) : BVar(nuevo) : BVar(viejo)
        Cierra(p)
    End Sub

    ' ---------- PRELOGIN and LOGIN7 ----------
    Sub Prelogin()
        ' VERSION, ENCRYPTION = NOT_SUP, INSTOPT, THREADID (empty), MARS = off
        Dim opciones = {{0, 26, 6}, {1, 32, 1}, {2, 33, 1}, {3, 34, 0}, {4, 34, 1}}
        For i = 0 To 4
            B(opciones(i, 0)) : B(0) : B(opciones(i, 1)) : B(0) : B(opciones(i, 2))
        Next
        B(&HFF)
        w.Write(New Byte() {16, 0, 0, 0, 0, 0}) : B(2) : B(0) : B(0)
    End Sub

    Function Login(d As Byte()) As Boolean
        Dim Cadena = Function(pos As Integer) Encoding.Unicode.GetString(d, BitConverter.ToUInt16(d, pos), BitConverter.ToUInt16(d, pos + 2) * 2)
        Dim usuario = Cadena(40)
        Dim pw(BitConverter.ToUInt16(d, 46) * 2 - 1) As Byte
        For i = 0 To pw.Length - 1
            Dim x = d(BitConverter.ToUInt16(d, 44) + i) Xor &HA5
            pw(i) = CByte(((x And 15) << 4) Or (x >> 4))
        Next
        base = Cadena(68)
        ' An empty database name falls back to the PostgreSQL database postgres, whereas SQL
        ' Server opens the login's default database.
        If base = "" Then base = "postgres"
        Log($"login {usuario} database {base} TDS {BitConverter.ToUInt32(d, 4):X8}")
        ' Only the login sa with the single configured password is accepted; SQL Server checks the
        ' name and password against each of its defined logins.
        If Not usuario.Equals("sa", StringComparison.OrdinalIgnoreCase) OrElse Encoding.Unicode.GetString(pw) <> Clave Then
            Fallo(18456, 14, $"Login failed for user '{usuario}'.") : Done(&HFD, 2, 0, 0) : Envia(True)
            Return False
        End If
        Try
            pg = Conexion(base)
        Catch ex As Exception
            If TypeOf ex Is PostgresException AndAlso CType(ex, PostgresException).SqlState = "3D000" Then
                Fallo(4060, 11, $"Cannot open database ""{base}"" requested by the login. The login failed.")
            Else
                Fallo(50000, 20, "PostgreSQL: " & ex.Message)
            End If
            Log("refused: " & ex.Message)
            Done(&HFD, 2, 0, 0) : Envia(True)
            Return False
        End Try
        EnvChange(1, base, "master")
        Dim p = Abre(&HE3)
        B(7) : B(5) : w.Write(Colacion) : B(0)
        Cierra(p)
        ' The packet size is always reported as 4096, whatever the client asked for, while SQL
        ' Server can agree to the size the client requests.
        EnvChange(4, "4096", "4096")
        p = Abre(&HAD)
        B(1)
        Dim v = BitConverter.GetBytes(BitConverter.ToUInt32(d, 4))   ' echo the client's TDS version, big-endian
        Array.Reverse(v) : w.Write(v)
        BVar("Microsoft SQL Server") : w.Write(New Byte() {16, 0, 0, 0})
        Cierra(p)
        Done(&HFD, 0, 0, 0)
        Return True
    End Function

    Function SaltaEncabezados(d As Byte()) As Integer
        ' ALL_HEADERS (TDS 7.2+): a DWORD with its own total length
        Return If(d.Length >= 4 AndAlso BitConverter.ToInt32(d, 0) <= d.Length AndAlso BitConverter.ToInt32(d, 0) >= 4, BitConverter.ToInt32(d, 0), 0)
    End Function

    ' ---------- RPC ----------
    Sub Rpc(d As Byte())
        Dim p = SaltaEncabezados(d)
        Dim nl = BitConverter.ToUInt16(d, p), proc As String
        p += 2
        If nl = &HFFFF Then
            proc = If(BitConverter.ToUInt16(d, p) = 10, "sp_executesql", "#" & BitConverter.ToUInt16(d, p)) : p += 2
        Else
            proc = Encoding.Unicode.GetString(d, p, nl * 2) : p += nl * 2
        End If
        p += 2
        Dim valores As New List(Of Object), pars As New List(Of NpgsqlParameter)
        Do While p < d.Length AndAlso d(p) < &H80
            Dim nombre = Encoding.Unicode.GetString(d, p + 1, d(p) * 2)
            p += 1 + d(p) * 2 + 1
            Dim v = LeeValor(d, p)
            valores.Add(v)
            ' The statement text and the parameter declaration string are not bound; declared
            ' types are ignored, and strings and nulls go untyped so that PostgreSQL infers their
            ' types, whereas SQL Server types parameters by that declaration.
            If valores.Count > 2 Then
                Dim np As New NpgsqlParameter(nombre.TrimStart("@"c), v)
                If TypeOf v Is String OrElse v Is DBNull.Value Then np.NpgsqlDbType = NpgsqlDbType.Unknown
                pars.Add(np)
            End If
        Loop
        If proc.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase) AndAlso valores.Count > 0 Then
            Ejecuta(CStr(valores(0)), pars, True)
        Else
            ' Only sp_executesql is run; any other procedure call gets error 2812, unlike SQL
            ' Server, which executes stored procedures by name or by id.
            Log("RPC " & proc & " not supported")
            Fallo(2812, 16, $"Could not find stored procedure '{proc}'.")
            Done(&HFE, 2, 0, 0)
        End If
    End Sub

    ' One RPC parameter value (TYPE_INFO + data) as a .NET value.
    Function LeeValor(d As Byte(), ByRef p As Integer) As Object
        Dim t = d(p), n As Integer
        p += 1
        Select Case t
            Case &H1F : Return DBNull.Value
            Case &H30, &H32 : n = 1
            Case &H34 : n = 2
            Case &H38, &H3B, &H3A, &H7A : n = 4
            Case &H3C, &H3D, &H3E, &H7F : n = 8
            Case &H26, &H68, &H6D, &H6E, &H6F, &H24 : p += 1 : n = d(p) : p += 1
            Case &H6A, &H6C, &H37, &H3F
                Dim esc = d(p + 2)
                p += 3 : n = d(p) : p += 1
                If n = 0 Then Return DBNull.Value
                Dim mb(15) As Byte
                Array.Copy(d, p + 1, mb, 0, n - 1)
                p += n
                Return New Decimal(BitConverter.ToInt32(mb, 0), BitConverter.ToInt32(mb, 4), BitConverter.ToInt32(mb, 8), d(p - n) = 0, esc)
            Case &HE7, &HEF, &HA7, &HAF, &HA5, &HAD
                Dim max = BitConverter.ToUInt16(d, p), bytes As Byte()
                p += 2
                If t = &HE7 OrElse t = &HEF OrElse t = &HA7 OrElse t = &HAF Then p += 5
                If max = &HFFFF Then
                    Dim total = BitConverter.ToUInt64(d, p)
                    p += 8
                    If total = ULong.MaxValue Then Return DBNull.Value
                    Dim ms As New MemoryStream
                    Do
                        Dim k = BitConverter.ToInt32(d, p)
                        p += 4
                        If k = 0 Then Exit Do
                        ms.Write(d, p, k) : p += k
                    Loop
                    bytes = ms.ToArray()
                Else
                    Dim k = BitConverter.ToUInt16(d, p)
                    p += 2
                    If k = &HFFFF Then Return DBNull.Value
                    bytes = d.Skip(p).Take(k).ToArray() : p += k
                End If
                If t = &HE7 OrElse t = &HEF Then Return Encoding.Unicode.GetString(bytes)
                If t = &HA7 OrElse t = &HAF Then Return Encoding.Latin1.GetString(bytes)
                Return bytes
            ' An unsupported parameter type ends the whole connection, because the exception
            ' reaches the handler in Atiende; SQL Server accepts these types.
            Case Else : Throw New Exception("parameter type " & t & " not supported")
        End Select
        If n = 0 Then Return DBNull.Value
        Dim v = d.Skip(p).Take(n).ToArray()
        p += n
        Select Case t
            Case &H24 : Return New Guid(v)
            Case &H30 : Return v(0)
            Case &H32 : Return v(0) <> 0
            Case &H34 : Return BitConverter.ToInt16(v, 0)
            Case &H38 : Return BitConverter.ToInt32(v, 0)
            Case &H7F : Return BitConverter.ToInt64(v, 0)
            Case &H3B : Return BitConverter.ToSingle(v, 0)
            Case &H3E : Return BitConverter.ToDouble(v, 0)
            Case &H68 : Return v(0) <> 0
            Case &H26 : Return If(n = 1, CObj(v(0)), If(n = 2, BitConverter.ToInt16(v, 0), If(n = 4, CObj(BitConverter.ToInt32(v, 0)), BitConverter.ToInt64(v, 0))))
            Case &H6D : Return If(n = 4, CObj(BitConverter.ToSingle(v, 0)), BitConverter.ToDouble(v, 0))
            Case &H3C, &H7A, &H6E
                Return If(n = 4, BitConverter.ToInt32(v, 0), (CLng(BitConverter.ToInt32(v, 0)) << 32) Or BitConverter.ToUInt32(v, 4)) / 10000D
            Case Else   ' datetime / smalldatetime
                If n = 4 Then Return New DateTime(1900, 1, 1).AddDays(BitConverter.ToUInt16(v, 0)).AddMinutes(BitConverter.ToUInt16(v, 2))
                Return New DateTime(1900, 1, 1).AddDays(BitConverter.ToInt32(v, 0)).AddTicks(CLng(BitConverter.ToUInt32(v, 4)) * 10000000L \ 300)
        End Select
    End Function

    ' ---------- statements ----------
    Sub Ejecuta(sql As String, pars As List(Of NpgsqlParameter), rpc As Boolean)
        Aprende(sql)
        Dim sentencias = Parte(sql), tok = If(rpc, &HFF, &HFD), huboError = False
        For i = 0 To sentencias.Count - 1
            Dim mas = If(rpc OrElse i < sentencias.Count - 1, 1, 0)
            Dim s = Traduce(sentencias(i))
            Dim linea = s & If(pars IsNot Nothing AndAlso pars.Count > 0, "  -- " & String.Join(", ", pars.Select(Function(x) x.ParameterName & "=" & If(x.Value Is DBNull.Value, "NULL", x.Value.ToString))), "")
            Log(If(linea.Length > 400, linea.Substring(0, 400) & "...", linea).Replace(vbCr, " ").Replace(vbLf, " "))
            Try
                Dim m = Regex.Match(s, "^DBCC\s+CHECKIDENT\s*\(\s*'?\[?(\w+)\]?'?\s*,\s*RESEED\s*,\s*(-?\d+)\s*\)$", RegexOptions.IgnoreCase)
                If m.Success Then
                    Dim q As New NpgsqlCommand("SELECT attname FROM pg_attribute WHERE attrelid = to_regclass(@t) AND attidentity <> '' AND NOT attisdropped", pg)
                    q.Parameters.AddWithValue("t", m.Groups(1).Value)
                    Dim col = q.ExecuteScalar()
                    If col Is Nothing Then Throw New Exception($"Table '{m.Groups(1).Value}' does not have the identity property.")
                    Call New NpgsqlCommand($"ALTER TABLE {m.Groups(1).Value} ALTER COLUMN ""{col}"" RESTART WITH {CLng(m.Groups(2).Value) + 1}", pg).ExecuteNonQuery()
                    Done(tok, mas, 0, 0)
                    Continue For
                End If
                Dim cmd As New NpgsqlCommand(s, pg)
                If pars IsNot Nothing Then
                    For Each x In pars
                        cmd.Parameters.Add(x.Clone())
                    Next
                End If
                Using rd = cmd.ExecuteReader()
                    If rd.FieldCount > 0 Then
                        Dim filas = Resultado(rd)
                        Done(tok, mas Or &H10, &HC1, filas)
                    ElseIf rd.RecordsAffected >= 0 Then
                        Dim verbo = s.Split(" "c)(0).ToUpperInvariant
                        Done(tok, mas Or &H10, If(verbo = "INSERT", &HC3, If(verbo = "DELETE", &HC4, If(verbo = "UPDATE", &HC5, 0))), rd.RecordsAffected)
                    Else
                        Done(tok, mas, 0, 0)
                    End If
                End Using
            Catch ex As Exception
                Dim pe = TryCast(ex, PostgresException)
                Log("error: " & If(pe Is Nothing, ex.Message, pe.SqlState & " " & pe.MessageText))
                ' Numero maps only a few SQLSTATE codes, and every other state gives 50000 rather
                ' than the number SQL Server would raise; the severity is always 16.
                Fallo(If(pe Is Nothing, 50000, Numero(pe.SqlState)), 16, If(pe Is Nothing, ex.Message, pe.MessageText))
                Done(tok, If(rpc, 1, 0) Or 2, 0, 0)
                huboError = True
                ' The batch stops at the first failing statement, while SQL Server goes on after
                ' many statement-level errors, such as a constraint violation.
                Exit For
            End Try
        Next
        If sentencias.Count = 0 AndAlso Not rpc Then Done(&HFD, 0, 0, 0)
        If rpc Then
            B(&H79) : w.Write(0)
            Done(&HFE, If(huboError, 2, 0), 0, 0)
        End If
    End Sub

    Shared Function Numero(estado As String) As Integer
        Select Case estado
            Case "42P01" : Return 208     ' Invalid object name
            Case "42703" : Return 207     ' Invalid column name
            Case "42883" : Return 2812    ' Could not find stored procedure / function
            Case "42601" : Return 102     ' Incorrect syntax
            Case "23505" : Return 2627    ' Violation of PRIMARY KEY / UNIQUE
            Case "23503" : Return 547     ' conflicted with the FOREIGN KEY constraint
            Case "23502" : Return 515     ' Cannot insert the value NULL
            Case "22P02", "22007", "22008" : Return 245  ' Conversion failed
            Case "22003" : Return 8115    ' Arithmetic overflow
            Case "22012" : Return 8134    ' Divide by zero
            Case Else : Return 50000
        End Select
    End Function

    ' COLMETADATA + ROWs of one PostgreSQL result; returns the row count.
    Function Resultado(rd As NpgsqlDataReader) As Long
        Dim esquema = rd.GetColumnSchema(), cols As New List(Of Col), filas As New List(Of Object())
        Do While rd.Read()
            Dim f(rd.FieldCount - 1) As Object
            rd.GetValues(f)
            For j = 0 To f.Length - 1
                If TypeOf f(j) Is DateOnly Then f(j) = CType(f(j), DateOnly).ToDateTime(TimeOnly.MinValue)
            Next
            filas.Add(f)
        Loop
        For i = 0 To rd.FieldCount - 1
            ' PostgreSQL returns unquoted names in lower case, and Original restores a mixed-case
            ' spelling only if one was seen earlier, so an unseen name stays lower case, unlike
            ' SQL Server, which returns names as declared.
            Dim c As New Col With {.Nombre = Original(rd.GetName(i)), .Clase = "S"c, .Tam = -1}
            Dim t = rd.GetFieldType(i), e = esquema(i)
            If t Is GetType(String) OrElse t Is GetType(Char) Then
                If e.ColumnSize.HasValue AndAlso e.ColumnSize > 0 AndAlso e.ColumnSize <= 4000 Then c.Tam = e.ColumnSize.Value
            ElseIf t Is GetType(Decimal) Then
                c.Clase = "D"c : c.Prec = 38
                If e.NumericPrecision.HasValue AndAlso e.NumericPrecision > 0 Then
                    c.Prec = e.NumericPrecision.Value : c.Esc = If(e.NumericScale, 0)
                Else
                    ' unconstrained numeric: the largest scale in the data, within 28 digits in all
                    Dim enteros = 0
                    For Each f In filas
                        If f(i) IsNot DBNull.Value Then
                            c.Esc = Math.Max(c.Esc, (Decimal.GetBits(CDec(f(i)))(3) >> 16) And 255)
                            enteros = Math.Max(enteros, Math.Truncate(Math.Abs(CDec(f(i)))).ToString.Length)
                        End If
                    Next
                    c.Esc = Math.Min(c.Esc, Math.Max(0, 28 - enteros))
                End If
            ElseIf t Is GetType(DateTime) OrElse t Is GetType(DateOnly) Then
                c.Clase = "F"c
            ElseIf t Is GetType(Integer) OrElse t Is GetType(Long) OrElse t Is GetType(Short) Then
                c.Clase = "I"c : c.Tam = If(t Is GetType(Integer), 4, If(t Is GetType(Long), 8, 2))
            ElseIf t Is GetType(Boolean) Then
                c.Clase = "B"c
            ElseIf t Is GetType(Double) OrElse t Is GetType(Single) Then
                c.Clase = "R"c
            ElseIf t Is GetType(Byte()) Then
                c.Clase = "X"c
            End If
            cols.Add(c)
        Next
        B(&H81) : U16(cols.Count)
        For Each c In cols
            w.Write(0UI) : U16(&H9)
            Select Case c.Clase
                ' Every text column is sent as nvarchar, including columns that SQL Server would
                ' describe as varchar, char or text with their own types.
                Case "S"c : B(&HE7) : U16(If(c.Tam < 0, &HFFFF, c.Tam * 2)) : w.Write(Colacion)
                Case "D"c : B(&H6A) : B(17) : B(c.Prec) : B(c.Esc)
                ' Date-only values, converted to DateTime when the rows were read, are sent as
                ' datetime; SQL Server describes date columns with the date type.
                Case "F"c : B(&H6F) : B(8)
                Case "I"c : B(&H26) : B(c.Tam)
                Case "B"c : B(&H68) : B(1)
                Case "R"c : B(&H6D) : B(8)
                Case "X"c : B(&HA5) : U16(&HFFFF)
            End Select
            BVar(c.Nombre)
        Next
        For Each f In filas
            B(&HD1)
            For i = 0 To cols.Count - 1
                Valor(cols(i), f(i))
            Next
            If o.Length > 65536 Then Envia(False)
        Next
        Return filas.Count
    End Function

    Sub Valor(c As Col, v As Object)
        If v Is DBNull.Value Then
            If c.Clase = "X"c OrElse (c.Clase = "S"c AndAlso c.Tam < 0) Then
                w.Write(ULong.MaxValue)
            ElseIf c.Clase = "S"c Then
                U16(&HFFFF)
            Else
                B(0)
            End If
            Return
        End If
        Select Case c.Clase
            Case "S"c
                Dim s = If(TypeOf v Is String, CStr(v), Convert.ToString(v, Globalization.CultureInfo.InvariantCulture))
                Dim bytes = Encoding.Unicode.GetBytes(s)
                If c.Tam < 0 Then Plp(bytes) Else U16(bytes.Length) : w.Write(bytes)
            Case "X"c : Plp(CType(v, Byte()))
            Case "D"c
                Dim dv = CDec(v), bits = Decimal.GetBits(dv), ve = (bits(3) >> 16) And 255
                Dim m = (New BigInteger(bits(2) And &HFFFFFFFFL) << 64) + (New BigInteger(bits(1) And &HFFFFFFFFL) << 32) + New BigInteger(bits(0) And &HFFFFFFFFL)
                If ve < c.Esc Then m *= BigInteger.Pow(10, c.Esc - ve)
                If ve > c.Esc Then m = (m + 5 * BigInteger.Pow(10, ve - c.Esc - 1)) / BigInteger.Pow(10, ve - c.Esc)
                Dim mb(15) As Byte, raw = m.ToByteArray()
                Array.Copy(raw, mb, Math.Min(16, raw.Length))
                B(17) : B(If(dv < 0, 0, 1)) : w.Write(mb)
            Case "F"c
                Dim f = CDate(v)
                Dim t = Math.Min(25919999L, CLng(Math.Round(f.TimeOfDay.Ticks * 300.0 / TimeSpan.TicksPerSecond)))
                B(8) : w.Write(CInt((f.Date - New DateTime(1900, 1, 1)).TotalDays)) : w.Write(CUInt(t))
            Case "I"c
                B(c.Tam)
                If c.Tam = 2 Then w.Write(CShort(v)) Else If c.Tam = 4 Then w.Write(CInt(v)) Else w.Write(CLng(v))
            Case "B"c : B(1) : B(If(CBool(v), 1, 0))
            Case "R"c : B(8) : w.Write(CDbl(v))
        End Select
    End Sub

    Sub Plp(b As Byte())
        w.Write(CULng(b.Length))
        If b.Length > 0 Then w.Write(b.Length) : w.Write(b)
        w.Write(0)
    End Sub
End Class
