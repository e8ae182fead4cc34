' Stand-in for SQL Server, which can't be had on these machines: a small server on 127.0.0.1 that speaks enough of
' TDS for SqlClient (prelogin without encryption, login, SQL batches, sp_executesql calls with string parameters,
' result sets, row counts, errors) and hands each statement on to SQLite, rewriting the T-SQL that SQLite lacks.
Public Module SqlServer
    ' SQL_Latin1_General_CP1_CI_AS, sent at login and with each string column.
    Private ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}

    ''' <summary>Arguments: the port, the SQLite database file, and the schema file that a new database is made from.</summary>
    Public Sub Main(args As String())
        Start(CInt(args(0)), args(1), args(2))
        Thread.Sleep(Timeout.Infinite)
    End Sub

    Public Function Start(port As Integer, database As String, schema As String) As TcpListener
        If Not File.Exists(database) Then
            Using connection = Open(database), command = connection.CreateCommand()
                command.CommandText = ToSqlite(File.ReadAllText(schema))
                command.ExecuteNonQuery()
            End Using
        End If
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Dim accept As New Thread(Sub()
                                     Try
                                         Do
                                             Dim client = listener.AcceptTcpClient()
                                             Dim session As New Thread(Sub() Serve(client, database)) With {.IsBackground = True}
                                             session.Start()
                                         Loop
                                     Catch ex As Exception
                                         ' The listener was stopped.
                                     End Try
                                 End Sub) With {.IsBackground = True}
        accept.Start()
        Return listener
    End Function

    Private Function Open(database As String) As SqliteConnection
        Dim connection As New SqliteConnection("Data Source=" & database)
        connection.Open()
        Return connection
    End Function

    ''' <summary>T-SQL to SQLite: no dbo schema, ISNULL as IFNULL, INT IDENTITY as an autoincrement key, TOP n as LIMIT n.</summary>
    Public Function ToSqlite(sql As String) As String
        sql = Regex.Replace(sql, "\bdbo\.", "", RegexOptions.IgnoreCase)
        sql = Regex.Replace(sql, "\bISNULL\s*\(", "IFNULL(", RegexOptions.IgnoreCase)
        sql = Regex.Replace(sql, "\bINT\s+IDENTITY\s*\(\s*\d+\s*,\s*\d+\s*\)", "INTEGER PRIMARY KEY AUTOINCREMENT", RegexOptions.IgnoreCase)
        Dim topPattern As New Regex("\bSELECT\s+TOP\s*\(?\s*(\d+)\s*\)?\s", RegexOptions.IgnoreCase)
        Dim top = topPattern.Match(sql)
        Do While top.Success
            ' The LIMIT goes where this SELECT ends: at the parenthesis that closes its subquery, a ';' or the end.
            Dim depth = 0
            Dim [end] = top.Index + top.Length
            Do While [end] < sql.Length AndAlso Not (depth = 0 AndAlso (sql([end]) = ")"c OrElse sql([end]) = ";"c))
                If sql([end]) = "("c Then depth += 1
                If sql([end]) = ")"c Then depth -= 1
                [end] += 1
            Loop
            sql = sql.Substring(0, top.Index) & "SELECT " & sql.Substring(top.Index + top.Length, [end] - top.Index - top.Length) & " LIMIT " & top.Groups(1).Value & sql.Substring([end])
            top = topPattern.Match(sql)
        Loop
        Return sql
    End Function

    Private Sub Serve(client As TcpClient, database As String)
        Using stream = client.GetStream(), connection = Open(database)
            Dim kind As Byte
            Dim message As Byte() = Nothing
            Do While Receive(stream, kind, message)
                Select Case kind
                    Case 18 ' prelogin: version 16.0, encryption not supported
                        Send(stream, {0, 0, 11, 0, 6, 1, 0, 17, 0, 1, &HFF, 16, 0, 0, 0, 0, 0, 2})
                    Case 16 ' login: any login is taken
                        Send(stream, LoginAnswer(message))
                    Case 1 ' SQL batch, behind its headers
                        Dim headers = BitConverter.ToInt32(message, 0)
                        Send(stream, Execute(connection, Encoding.Unicode.GetString(message, headers, message.Length - headers), {}))
                    Case 3 ' RPC: sp_executesql
                        Dim values = ReadRpc(message)
                        Send(stream, Execute(connection, CStr(values(0).Value), values.Skip(2)))
                    Case 6 ' attention
                        Send(stream, Done(&H20, 0))
                End Select
            Loop
        End Using
    End Sub

    Private Function Receive(stream As Stream, ByRef kind As Byte, ByRef message As Byte()) As Boolean
        Dim body As New MemoryStream
        Dim header(7) As Byte
        Do
            If Not ReadFully(stream, header) Then Return False
            kind = header(0)
            Dim part(header(2) * 256 + header(3) - 9) As Byte
            If Not ReadFully(stream, part) Then Return False
            body.Write(part, 0, part.Length)
        Loop Until (header(1) And 1) = 1
        message = body.ToArray()
        Return True
    End Function

    Private Function ReadFully(stream As Stream, buffer As Byte()) As Boolean
        Dim done = 0
        Do While done < buffer.Length
            Dim count = stream.Read(buffer, done, buffer.Length - done)
            If count = 0 Then Return False
            done += count
        Loop
        Return True
    End Function

    ''' <summary>Sends a tabular result, in packets of at most 4096 bytes.</summary>
    Private Sub Send(stream As Stream, data As Byte())
        Dim offset = 0
        Do
            Dim size = Math.Min(4088, data.Length - offset)
            Dim last = offset + size = data.Length
            stream.Write(New Byte() {4, If(last, 1, 0), (size + 8) >> 8, (size + 8) And 255, 0, 0, 1, 0}, 0, 8)
            stream.Write(data, offset, size)
            offset += size
            If last Then Exit Do
        Loop
    End Sub

    Private Function LoginAnswer(login As Byte()) As Byte()
        Dim answer As New MemoryStream
        Dim w As New BinaryWriter(answer)
        ' LOGINACK: T-SQL, the TDS version that the client asked for (high byte first), program name and version.
        Dim ack As New MemoryStream
        ack.Write({1, login(7), login(6), login(5), login(4)}, 0, 5)
        WriteBVarChar(New BinaryWriter(ack), "SQL Server")
        ack.Write({16, 0, 0, 0}, 0, 4)
        w.Write(CByte(&HAD))
        w.Write(CUShort(ack.Length))
        w.Write(ack.ToArray())
        ' ENVCHANGE: the server's collation, which the client needs before it sends string parameters.
        w.Write({&HE3, 8, 0, 7, 5})
        w.Write(Collation)
        w.Write(CByte(0))
        w.Write(Done(0, 0))
        Return answer.ToArray()
    End Function

    ''' <summary>The parameters of an RPC call, in order, with their names; nvarchar and nchar values only.</summary>
    Private Function ReadRpc(message As Byte()) As List(Of KeyValuePair(Of String, Object))
        Dim r As New BinaryReader(New MemoryStream(message))
        r.ReadBytes(r.ReadInt32() - 4)
        Dim nameLength = r.ReadUInt16()
        r.ReadBytes(If(nameLength = &HFFFF, 2, nameLength * 2))
        r.ReadUInt16()
        Dim values As New List(Of KeyValuePair(Of String, Object))
        Do While r.BaseStream.Position < r.BaseStream.Length
            Dim name = Encoding.Unicode.GetString(r.ReadBytes(r.ReadByte() * 2))
            r.ReadByte()
            Dim type = r.ReadByte()
            Dim value As Object = DBNull.Value
            If type = &HE7 OrElse type = &HEF Then
                If r.ReadUInt16() = &HFFFF Then Throw New NotSupportedException("nvarchar(max) parameters")
                r.ReadBytes(5)
                Dim size = r.ReadUInt16()
                If size <> &HFFFF Then value = Encoding.Unicode.GetString(r.ReadBytes(size))
            Else
                Throw New NotSupportedException("parameters of TDS type " & type)
            End If
            values.Add(New KeyValuePair(Of String, Object)(name, value))
        Loop
        Return values
    End Function

    Private Function Execute(connection As SqliteConnection, sql As String, parameters As IEnumerable(Of KeyValuePair(Of String, Object))) As Byte()
        Dim answer As New MemoryStream
        Dim w As New BinaryWriter(answer)
        Try
            Using command = connection.CreateCommand()
                command.CommandText = ToSqlite(sql)
                For Each parameter In parameters
                    command.Parameters.AddWithValue(parameter.Key, parameter.Value)
                Next
                Using reader = command.ExecuteReader()
                    Do
                        If reader.FieldCount > 0 Then WriteResult(w, reader)
                    Loop While reader.NextResult()
                    w.Write(Done(&H10, Math.Max(reader.RecordsAffected, 0)))
                End Using
            End Using
        Catch ex As Exception
            ' ERROR token (number 50000, state 1, class 16), then a DONE that tells of it.
            Dim token As New MemoryStream
            Dim t As New BinaryWriter(token)
            t.Write(50000)
            t.Write(New Byte() {1, 16})
            t.Write(CUShort(ex.Message.Length))
            t.Write(Encoding.Unicode.GetBytes(ex.Message))
            t.Write(New Byte() {0, 0})
            t.Write(1)
            w.Write(CByte(&HAA))
            w.Write(CUShort(token.Length))
            w.Write(token.ToArray())
            w.Write(Done(2, 0))
        End Try
        Return answer.ToArray()
    End Function

    ''' <summary>COLMETADATA and the rows: integer columns as bigint, the others as nvarchar.</summary>
    Private Sub WriteResult(w As BinaryWriter, reader As SqliteDataReader)
        Dim rows As New List(Of Object())
        Do While reader.Read()
            Dim row(reader.FieldCount - 1) As Object
            reader.GetValues(row)
            rows.Add(row)
        Loop
        Dim whole(reader.FieldCount - 1) As Boolean
        w.Write(CByte(&H81))
        w.Write(CUShort(reader.FieldCount))
        For i = 0 To reader.FieldCount - 1
            Dim column = i
            whole(i) = rows.All(Function(row) TypeOf row(column) Is Long OrElse TypeOf row(column) Is DBNull)
            w.Write(0)
            w.Write(CUShort(1))
            If whole(i) Then
                w.Write(New Byte() {&H26, 8})
            Else
                w.Write(CByte(&HE7))
                w.Write(CUShort(8000))
                w.Write(Collation)
            End If
            WriteBVarChar(w, reader.GetName(i))
        Next
        For Each row In rows
            w.Write(CByte(&HD1))
            For i = 0 To row.Length - 1
                If TypeOf row(i) Is DBNull Then
                    If whole(i) Then w.Write(CByte(0)) Else w.Write(UShort.MaxValue)
                ElseIf whole(i) Then
                    w.Write(CByte(8))
                    w.Write(CLng(row(i)))
                Else
                    Dim text = Encoding.Unicode.GetBytes(System.Convert.ToString(row(i), Globalization.CultureInfo.InvariantCulture))
                    w.Write(CUShort(text.Length))
                    w.Write(text)
                End If
            Next
        Next
        w.Write(Done(&H11, rows.Count))
    End Sub

    ''' <summary>DONE token: status (1 more results, 2 error, &amp;H10 count given, &amp;H20 attention), no command, row count.</summary>
    Private Function Done(status As Integer, count As Long) As Byte()
        Dim token As New MemoryStream
        Dim w As New BinaryWriter(token)
        w.Write(CByte(&HFD))
        w.Write(CUShort(status))
        w.Write(CUShort(0))
        w.Write(count)
        Return token.ToArray()
    End Function

    Private Sub WriteBVarChar(w As BinaryWriter, text As String)
        w.Write(CByte(text.Length))
        w.Write(Encoding.Unicode.GetBytes(text))
    End Sub
End Module
