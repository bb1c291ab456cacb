' SQL Server stand-in for FENDAFEN (not SQL Server): speaks TDS 7.4 on 127.0.0.1 and hands every
' statement to SQLite, which does the real work. It accepts any user and password and serves every
' catalog (QVTAG, TELDEBEX, QVTA_FV) from one database file. It translates only the T-SQL forms
' that this project sends: bracketed and qualified names, SCOPE_IDENTITY(), string + string,
' CREATE TABLE with INT IDENTITY(1,1); GETDATE() is a function registered with SQLite.
' Usage: SqlServer DATAFILE [PORT] [SCHEMA.sql]; the schema builds the data file when it is missing.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Text.RegularExpressions
Imports Microsoft.Data.Sqlite

''' <summary>
''' Every client is served on its own task, but all statements run one at a time under a lock on the
''' single SQLite connection, unlike SQL Server, which runs the statements of different sessions at
''' the same time.
''' </summary>
Module Program
    Private db As SqliteConnection
    Private ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}
    ' Precision and scale of the DECIMAL columns, by column name.
    Private ReadOnly Decimales As New Dictionary(Of String, Byte())(StringComparer.OrdinalIgnoreCase)

    Sub Main(args As String())
        Dim dataFile As String = args(0)
        Dim port As Integer = If(args.Length > 1, CInt(args(1)), 1433)
        Dim fresh As Boolean = Not File.Exists(dataFile)
        db = New SqliteConnection("Data Source=" & dataFile)
        db.Open()
        db.CreateFunction("GETDATE", Function() DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss"))
        If fresh Then
            For Each lote As String In Regex.Split(File.ReadAllText(args(2)), "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
                If lote.Trim() = "" Then Continue For
                Using cmd As SqliteCommand = db.CreateCommand()
                    cmd.CommandText = Translate(lote)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End If
        Using cmd As SqliteCommand = db.CreateCommand()
            cmd.CommandText = "SELECT sql FROM sqlite_master WHERE type = 'table'"
            Using r As SqliteDataReader = cmd.ExecuteReader()
                While r.Read()
                    For Each m As Match In Regex.Matches(r.GetString(0), "(\w+)\s+DECIMAL\((\d+),\s*(\d+)\)", RegexOptions.IgnoreCase)
                        Decimales(m.Groups(1).Value) = {CByte(m.Groups(2).Value), CByte(m.Groups(3).Value)}
                    Next
                End While
            End Using
        End Using
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("SQL Server stand-in listening on 127.0.0.1:" & port)
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            Task.Run(Sub() Serve(client))
        Loop
    End Sub

    ''' <summary>The T-SQL forms this project uses, in SQLite's words.</summary>
    Function Translate(sql As String) As String
        sql = Regex.Replace(sql, "\[(\w+)\]", "$1")
        sql = Regex.Replace(sql, "\b(\w+\.)?dbo\.", "", RegexOptions.IgnoreCase)
        sql = Regex.Replace(sql, "SCOPE_IDENTITY\(\)", "last_insert_rowid()", RegexOptions.IgnoreCase)
        sql = Regex.Replace(sql, "'\s*\+", "' ||")
        sql = Regex.Replace(sql, "\+\s*'", "|| '")
        If Regex.IsMatch(sql, "^\s*CREATE\s+TABLE", RegexOptions.IgnoreCase Or RegexOptions.Multiline) Then
            sql = Regex.Replace(sql, "\bINT\s+IDENTITY\s*\(\s*1\s*,\s*1\s*\)\s+PRIMARY\s+KEY", "INTEGER PRIMARY KEY AUTOINCREMENT", RegexOptions.IgnoreCase)
            ' SQL Server refuses text that is no number for a numeric column; SQLite would store it.
            sql = Regex.Replace(sql, "^(\s*(\w+)\s+(INT|BIT|DECIMAL\(\d+,\s*\d+\))(?![\w(])[^,\r\n]*)", "$1 CHECK (typeof($2) IN ('integer', 'real', 'null'))", RegexOptions.IgnoreCase Or RegexOptions.Multiline)
        End If
        Return sql
    End Function

    Sub Serve(client As TcpClient)
        Using client
            Dim s As NetworkStream = client.GetStream()
            Try
                Do
                    Dim tipo As Byte = 0
                    Dim payload As Byte() = ReadMessage(s, tipo)
                    If payload Is Nothing Then Exit Do
                    Select Case tipo
                        Case &H12 : Send(s, Prelogin())
                        ' Answers any login with success without reading its payload, unlike SQL
                        ' Server, which checks the credentials and switches to the requested
                        ' database; this reply always names QVTAG as the database.
                        Case &H10 : Send(s, Login())
                        Case &H1
                            Dim skip As Integer = BitConverter.ToInt32(payload, 0)
                            Send(s, Execute(Encoding.Unicode.GetString(payload, skip, payload.Length - skip), New List(Of KeyValuePair(Of String, Object)), False))
                        Case &H3 : Send(s, Rpc(payload))
                        Case &H6 : Send(s, Done(&HFD, &H20, 0))
                    End Select
                Loop
            Catch ex As IOException
            End Try
        End Using
    End Sub

    Function ReadMessage(s As Stream, ByRef tipo As Byte) As Byte()
        Dim msg As New MemoryStream()
        Dim header(7) As Byte
        Do
            If Not ReadFull(s, header, 8) Then Return Nothing
            tipo = header(0)
            Dim body((header(2) * 256 + header(3)) - 9) As Byte
            If Not ReadFull(s, body, body.Length) Then Return Nothing
            msg.Write(body, 0, body.Length)
        Loop While (header(1) And 1) = 0
        Return msg.ToArray()
    End Function

    Function ReadFull(s As Stream, buffer As Byte(), count As Integer) As Boolean
        Dim got As Integer = 0
        While got < count
            Dim n As Integer = s.Read(buffer, got, count - got)
            If n = 0 Then Return False
            got += n
        End While
        Return True
    End Function

    Sub Send(s As Stream, data As Byte())
        Dim packet As Integer = 1
        Dim pos As Integer = 0
        Do
            Dim n As Integer = Math.Min(4088, data.Length - pos)
            Dim last As Boolean = pos + n = data.Length
            s.Write({&H4, CByte(If(last, 1, 0)), CByte((n + 8) >> 8), CByte((n + 8) And 255), 0, 0, CByte(packet And 255), 0}, 0, 8)
            s.Write(data, pos, n)
            pos += n
            packet += 1
            If last Then Exit Do
        Loop
    End Sub

    Function Prelogin() As Byte()
        ' VERSION, ENCRYPTION (not supported), INSTOPT, THREADID, MARS; the data follows the 26-byte list.
        Return {0, 0, 26, 0, 6, 1, 0, 32, 0, 1, 2, 0, 33, 0, 1, 3, 0, 34, 0, 0, 4, 0, 34, 0, 1, &HFF,
                15, 0, 7, &HD0, 0, 0, 2, 0, 0}
    End Function

    Function Login() As Byte()
        Dim m As New MemoryStream()
        Dim w As New BinaryWriter(m)
        EnvChange(w, 1, BVarChar("QVTAG"), BVarChar("master"))
        EnvChange(w, 7, New Byte() {5}.Concat(Collation).ToArray(), New Byte() {0})
        EnvChange(w, 4, BVarChar("4096"), BVarChar("4096"))
        Dim ack As New MemoryStream()
        ack.Write({1, &H74, 0, 0, 4})
        ack.Write(BVarChar("FENDAFEN SQL Server stand-in"))
        ack.Write({15, 0, 7, &HD0})
        w.Write(CByte(&HAD)) : w.Write(CUShort(ack.Length)) : w.Write(ack.ToArray())
        w.Write(Done(&HFD, 0, 0))
        Return m.ToArray()
    End Function

    Sub EnvChange(w As BinaryWriter, tipo As Byte, nuevo As Byte(), viejo As Byte())
        w.Write(CByte(&HE3)) : w.Write(CUShort(1 + nuevo.Length + viejo.Length))
        w.Write(tipo) : w.Write(nuevo) : w.Write(viejo)
    End Sub

    Function BVarChar(text As String) As Byte()
        Return {CByte(text.Length)}.Concat(Encoding.Unicode.GetBytes(text)).ToArray()
    End Function

    Function Done(token As Byte, status As UShort, count As Long) As Byte()
        Dim m As New MemoryStream()
        Dim w As New BinaryWriter(m)
        w.Write(token) : w.Write(status) : w.Write(CUShort(&HC1)) : w.Write(count)
        Return m.ToArray()
    End Function

    ''' <summary>An RPC to sp_executesql: the statement, its declarations, then the named values.</summary>
    Function Rpc(payload As Byte()) As Byte()
        Dim r As New BinaryReader(New MemoryStream(payload))
        r.ReadBytes(r.ReadInt32() - 4)
        Dim nameLen As UShort = r.ReadUInt16()
        If nameLen = &HFFFF Then r.ReadUInt16() Else r.ReadBytes(nameLen * 2)
        r.ReadUInt16()
        Dim values As New List(Of KeyValuePair(Of String, Object))
        While r.BaseStream.Position < r.BaseStream.Length
            Dim name As String = Encoding.Unicode.GetString(r.ReadBytes(r.ReadByte() * 2))
            r.ReadByte()
            values.Add(New KeyValuePair(Of String, Object)(name, ReadValue(r)))
        End While
        ' Takes the first parameter as the statement and drops the second, the declarations,
        ' whatever procedure the request names; SQL Server runs the procedure that is named.
        Return Execute(CStr(values(0).Value), values.Skip(2).ToList(), True)
    End Function

    Function ReadValue(r As BinaryReader) As Object
        Dim tipo As Byte = r.ReadByte()
        Select Case tipo
            Case &H26, &H68, &H6D, &H6F ' INTN, BITN, FLTN, DATETIMN
                r.ReadByte()
                Dim n As Byte = r.ReadByte()
                If n = 0 Then Return DBNull.Value
                Dim b As Byte() = r.ReadBytes(n)
                If tipo = &H68 Then Return b(0) <> 0
                If tipo = &H6D Then Return If(n = 4, CDbl(BitConverter.ToSingle(b, 0)), BitConverter.ToDouble(b, 0))
                If tipo = &H6F Then Return New DateTime(1900, 1, 1).AddDays(BitConverter.ToInt32(b, 0)).AddMilliseconds(BitConverter.ToInt32(b, 4) * 10 / 3.0)
                Return If(n = 1, CLng(b(0)), If(n = 2, BitConverter.ToInt16(b, 0), If(n = 4, BitConverter.ToInt32(b, 0), BitConverter.ToInt64(b, 0))))
            Case &H6A, &H6C ' DECIMALN, NUMERICN
                r.ReadByte() : r.ReadByte()
                Dim scale As Byte = r.ReadByte()
                Dim n As Byte = r.ReadByte()
                If n = 0 Then Return DBNull.Value
                Dim positive As Boolean = r.ReadByte() = 1
                Dim digits(15) As Byte
                r.ReadBytes(n - 1).CopyTo(digits, 0)
                Return New Decimal(BitConverter.ToInt32(digits, 0), BitConverter.ToInt32(digits, 4), BitConverter.ToInt32(digits, 8), Not positive, scale)
            Case &HE7, &HEF, &HA7, &HAF ' NVARCHAR, NCHAR, VARCHAR, CHAR
                Dim maxLen As UShort = r.ReadUInt16()
                r.ReadBytes(5)
                Dim data As Byte()
                If maxLen = &HFFFF Then
                    If r.ReadUInt64() = UInt64.MaxValue Then Return DBNull.Value
                    Dim m As New MemoryStream()
                    Dim chunk As Integer = r.ReadInt32()
                    While chunk > 0
                        m.Write(r.ReadBytes(chunk))
                        chunk = r.ReadInt32()
                    End While
                    data = m.ToArray()
                Else
                    Dim n As UShort = r.ReadUInt16()
                    If n = &HFFFF Then Return DBNull.Value
                    data = r.ReadBytes(n)
                End If
                Return If(tipo = &HE7 OrElse tipo = &HEF, Encoding.Unicode.GetString(data), Encoding.Latin1.GetString(data))
        End Select
        ' Parameter types outside these cases throw here. Serve catches only IOException, so the
        ' connection ends, whereas SQL Server accepts those types.
        Throw New NotSupportedException("TDS type 0x" & tipo.ToString("X2"))
    End Function

    ''' <summary>Runs the statement in SQLite and writes its results, or its error, as TDS tokens.</summary>
    Function Execute(sql As String, values As List(Of KeyValuePair(Of String, Object)), rpc As Boolean) As Byte()
        Dim m As New MemoryStream()
        Dim w As New BinaryWriter(m)
        Dim doneToken As Byte = If(rpc, &HFE, &HFD)
        SyncLock db
            Try
                Using cmd As SqliteCommand = db.CreateCommand()
                    cmd.CommandText = Translate(sql)
                    For Each v As KeyValuePair(Of String, Object) In values
                        cmd.Parameters.AddWithValue(v.Key, v.Value)
                    Next
                    Using r As SqliteDataReader = cmd.ExecuteReader()
                        Do
                            If r.FieldCount > 0 Then
                                Dim rows As Long = WriteResult(w, r)
                                w.Write(Done(&HFD, &H11, rows))
                            End If
                        Loop While r.NextResult()
                        If rpc Then w.Write(CByte(&H79)) : w.Write(0)
                        w.Write(Done(doneToken, &H10, Math.Max(r.RecordsAffected, 0)))
                    End Using
                End Using
            Catch ex As Exception
                m.SetLength(0)
                Dim msg As String = ex.Message
                Dim e As New MemoryStream()
                Dim ew As New BinaryWriter(e)
                ' Every failure is reported as error 50000, state 1, severity 16, carrying the
                ' SQLite message, unlike SQL Server, which reports its own error number for each
                ' kind of failure.
                ew.Write(50000) : ew.Write(CByte(1)) : ew.Write(CByte(16))
                ew.Write(CUShort(msg.Length)) : ew.Write(Encoding.Unicode.GetBytes(msg))
                ew.Write(BVarChar("FENDAFEN")) : ew.Write(BVarChar("")) : ew.Write(1)
                w.Write(CByte(&HAA)) : w.Write(CUShort(e.Length)) : w.Write(e.ToArray())
                w.Write(Done(doneToken, &H2, 0))
            End Try
        End SyncLock
        Return m.ToArray()
    End Function

    ''' <summary>COLMETADATA and ROW tokens; the declared SQL type of each column picks its TDS type.</summary>
    Function WriteResult(w As BinaryWriter, r As SqliteDataReader) As Long
        Dim n As Integer = r.FieldCount
        Dim tipos(n - 1) As String
        For i As Integer = 0 To n - 1
            tipos(i) = r.GetDataTypeName(i).ToUpperInvariant()
        Next
        Dim rows As New List(Of Object())
        While r.Read()
            Dim v(n - 1) As Object
            r.GetValues(v)
            rows.Add(v)
        End While
        w.Write(CByte(&H81)) : w.Write(CUShort(n))
        For i As Integer = 0 To n - 1
            ' A column with no declared type (an expression) takes the type of its first value.
            If Not {"BIT", "INT", "INTEGER", "DECIMAL", "DATETIME", "REAL", "FLOAT"}.Contains(tipos(i)) AndAlso Not tipos(i).Contains("CHAR") Then
                Dim col As Integer = i
                Dim first As Object = rows.Select(Function(x) x(col)).FirstOrDefault(Function(x) Not TypeOf x Is DBNull)
                tipos(i) = If(TypeOf first Is Long, "INTEGER", If(TypeOf first Is Double, "REAL", "NVARCHAR"))
            End If
            w.Write(0) : w.Write(CUShort(1))
            Select Case tipos(i)
                Case "BIT" : w.Write({CByte(&H68), CByte(1)})
                Case "INT", "INTEGER" : w.Write({CByte(&H26), CByte(4)})
                Case "DECIMAL"
                    Dim ps As Byte() = Nothing
                    ' Precision and scale are looked up by column name across all tables, falling
                    ' back to 18,2; SQL Server describes each column from its own definition.
                    If Not Decimales.TryGetValue(r.GetName(i), ps) Then ps = {18, 2}
                    w.Write({CByte(&H6A), CByte(17), ps(0), ps(1)})
                Case "DATETIME" : w.Write({CByte(&H6F), CByte(8)})
                Case "REAL", "FLOAT" : w.Write({CByte(&H6D), CByte(8)})
                ' Every text column is described as NVARCHAR(8000) whatever its declared length;
                ' SQL Server sends the column's own type and length.
                Case Else : w.Write(CByte(&HE7)) : w.Write(CUShort(8000)) : w.Write(Collation)
            End Select
            w.Write(BVarChar(r.GetName(i)))
        Next
        For Each row As Object() In rows
            w.Write(CByte(&HD1))
            For i As Integer = 0 To n - 1
                WriteValue(w, tipos(i), row(i), r.GetName(i))
            Next
        Next
        Return rows.Count
    End Function

    Sub WriteValue(w As BinaryWriter, tipo As String, value As Object, column As String)
        Dim isNull As Boolean = TypeOf value Is DBNull
        Select Case tipo
            Case "BIT" : If isNull Then w.Write(CByte(0)) Else w.Write({CByte(1), CByte(If(Convert.ToDouble(value) <> 0, 1, 0))})
            Case "INT", "INTEGER" : If isNull Then w.Write(CByte(0)) Else w.Write(CByte(4)) : w.Write(Convert.ToInt32(value))
            Case "REAL", "FLOAT" : If isNull Then w.Write(CByte(0)) Else w.Write(CByte(8)) : w.Write(Convert.ToDouble(value))
            Case "DATETIME"
                If isNull Then w.Write(CByte(0)) : Return
                Dim d As DateTime = DateTime.Parse(CStr(value))
                w.Write(CByte(8)) : w.Write(CInt((d.Date - New DateTime(1900, 1, 1)).TotalDays)) : w.Write(CInt(d.TimeOfDay.TotalMilliseconds * 3 / 10))
            Case "DECIMAL"
                If isNull Then w.Write(CByte(0)) : Return
                Dim ps As Byte() = Nothing
                If Not Decimales.TryGetValue(column, ps) Then ps = {18, 2}
                Dim scaled As Decimal = Decimal.Round(Convert.ToDecimal(value) * CDec(Math.Pow(10, ps(1))))
                Dim bits As Integer() = Decimal.GetBits(Math.Abs(scaled))
                w.Write({CByte(17), CByte(If(scaled < 0, 0, 1))})
                w.Write(bits(0)) : w.Write(bits(1)) : w.Write(bits(2)) : w.Write(0)
            Case Else
                If isNull Then w.Write(UShort.MaxValue) : Return
                Dim text As Byte() = Encoding.Unicode.GetBytes(Convert.ToString(value, Globalization.CultureInfo.InvariantCulture))
                w.Write(CUShort(text.Length)) : w.Write(text)
        End Select
    End Sub
End Module
