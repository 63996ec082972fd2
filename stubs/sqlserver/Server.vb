' Stand-in for Microsoft SQL Server, which can't be had here. A console program listening on
' 127.0.0.1, at the port given on its command line, that speaks as much TDS as Mono's SqlClient
' needs: PRELOGIN answered with encryption not supported, LOGIN7 acknowledged, SQL batches and
' sp_executesql requests with their parameters. Each statement goes to one in-memory SQLite
' database, and the columns and rows it gives (integers, reals, text, blobs, NULL), or its
' error, go back to the client.
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports Mono.Data.Sqlite

Module Server
    Private ReadOnly database As New SqliteConnection("Data Source=:memory:")
    ''' <summary>
    ''' Latin1_General_CI_AS, the collation the client is told of and sends its text in.
    ''' </summary>
    Private ReadOnly collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}

    Private Enum Kind
        Number
        Real
        Text
        Bytes
    End Enum

    Sub Main(ByVal args As String())
        database.Open()
        Dim listener As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        listener.Start()
        Console.WriteLine("Listening on 127.0.0.1:" & args(0))
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            Dim connection As New Thread(Sub() Serve(client))
            connection.IsBackground = True
            connection.Start()
        Loop
    End Sub

    Private Sub Serve(ByVal client As TcpClient)
        Using client
            Dim stream As NetworkStream = client.GetStream()
            Dim iType As Byte
            Do
                Dim message As Byte() = ReadMessage(stream, iType)
                If message Is Nothing Then Exit Do
                Dim reply As New MemoryStream
                Try
                    Select Case iType
                        Case &H12
                            ' Encryption is always answered as not supported, so the client cannot
                            ' negotiate TLS here, which SQL Server offers.
                            reply.Write(PreLoginReply(), 0, 35)
                        Case &H10
                            ' Any login is acknowledged without checking its name or password,
                            ' unlike SQL Server, which rejects bad credentials.
                            WriteLogin(reply)
                        Case &H1
                            Dim iHeaders As Integer = BitConverter.ToInt32(message, 0)
                            ' SQLite runs the batch text, so statements follow SQLite's dialect,
                            ' and T-SQL-only syntax fails with SQLite's error rather than SQL
                            ' Server's.
                            Run(reply, Encoding.Unicode.GetString(message, iHeaders, message.Length - iHeaders), New List(Of KeyValuePair(Of String, Object)))
                        Case &H3
                            RunProcedure(reply, message)
                        Case &H6
                            WriteDone(reply, &H20, 0)
                    End Select
                Catch ex As Exception
                    reply.SetLength(0)
                    WriteError(reply, ex.Message)
                    WriteDone(reply, &H2, 0)
                End Try
                Send(stream, reply.ToArray())
            Loop
        End Using
    End Sub

    ''' <summary>
    ''' Reads one message, which may span several packets, and gives its type and payload; Nothing
    ''' once the client has gone.
    ''' </summary>
    Private Function ReadMessage(ByVal stream As Stream, ByRef iType As Byte) As Byte()
        Dim payload As New MemoryStream
        Dim header(7) As Byte
        Do
            If Not ReadAll(stream, header) Then Return Nothing
            iType = header(0)
            Dim body(header(2) * 256 + header(3) - 9) As Byte
            If Not ReadAll(stream, body) Then Return Nothing
            payload.Write(body, 0, body.Length)
            If (header(1) And 1) = 1 Then Return payload.ToArray()
        Loop
    End Function

    Private Function ReadAll(ByVal stream As Stream, ByVal buffer As Byte()) As Boolean
        Dim iDone As Integer = 0
        While iDone < buffer.Length
            Dim iRead As Integer = stream.Read(buffer, iDone, buffer.Length - iDone)
            If iRead = 0 Then Return False
            iDone += iRead
        End While
        Return True
    End Function

    ''' <summary>
    ''' Sends a reply as packets of type 4 (tabular result) of at most 4096 bytes.
    ''' </summary>
    Private Sub Send(ByVal stream As Stream, ByVal data As Byte())
        Dim iOffset As Integer = 0
        Dim iPacket As Integer = 1
        Do
            Dim iLength As Integer = Math.Min(4096 - 8, data.Length - iOffset)
            Dim bLast As Boolean = iOffset + iLength >= data.Length
            Dim header As Byte() = {4, If(bLast, 1, 0), CByte((iLength + 8) >> 8), CByte((iLength + 8) And 255), 0, 0, CByte(iPacket And 255), 0}
            stream.Write(header, 0, 8)
            stream.Write(data, iOffset, iLength)
            iOffset += iLength
            iPacket += 1
            If bLast Then Exit Do
        Loop
    End Sub

    ''' <summary>
    ''' Version 15.0.2000, encryption not supported, no instance, no thread id, no MARS.
    ''' </summary>
    Private Function PreLoginReply() As Byte()
        Return {0, 0, 26, 0, 6, 1, 0, 32, 0, 1, 2, 0, 33, 0, 1, 3, 0, 34, 0, 0, 4, 0, 34, 0, 1, &HFF,
                15, 0, 7, 208, 0, 0, 2, 0, 0}
    End Function

    Private Sub WriteLogin(ByVal reply As Stream)
        WriteEnvChange(reply, 1, BVarChar("master"), BVarChar("master"))
        WriteEnvChange(reply, 7, {5, collation(0), collation(1), collation(2), collation(3), collation(4)}, {0})
        WriteEnvChange(reply, 4, BVarChar("4096"), BVarChar("4096"))
        Dim name As Byte() = BVarChar("SQLite")
        reply.WriteByte(&HAD)
        WriteUShort(reply, 1 + 4 + name.Length + 4)
        reply.WriteByte(1)
        ' TDS 7.4, high byte first.
        reply.Write({&H74, 0, 0, 4}, 0, 4)
        reply.Write(name, 0, name.Length)
        reply.Write({15, 0, 7, 208}, 0, 4)
        WriteDone(reply, 0, 0)
    End Sub

    Private Sub WriteEnvChange(ByVal reply As Stream, ByVal iType As Byte, ByVal newValue As Byte(), ByVal oldValue As Byte())
        reply.WriteByte(&HE3)
        WriteUShort(reply, 1 + newValue.Length + oldValue.Length)
        reply.WriteByte(iType)
        reply.Write(newValue, 0, newValue.Length)
        reply.Write(oldValue, 0, oldValue.Length)
    End Sub

    ''' <summary>
    ''' An RPC request: sp_executesql, whose first parameter is the statement, its second the
    ''' parameters' declarations and the rest their values.
    ''' </summary>
    Private Sub RunProcedure(ByVal reply As Stream, ByVal message As Byte())
        Dim iPos As Integer = BitConverter.ToInt32(message, 0)
        Dim iNameLength As Integer = BitConverter.ToUInt16(message, iPos)
        iPos += 2
        If iNameLength = &HFFFF Then
            ' Only sp_executesql is run, named or by procedure id 10; SQL Server runs any stored
            ' procedure it is asked for.
            If BitConverter.ToUInt16(message, iPos) <> 10 Then Throw New NotSupportedException("Only sp_executesql is served.")
            iPos += 2
        Else
            If Encoding.Unicode.GetString(message, iPos, iNameLength * 2).ToLower <> "sp_executesql" Then Throw New NotSupportedException("Only sp_executesql is served.")
            iPos += iNameLength * 2
        End If
        iPos += 2
        Dim values As New List(Of KeyValuePair(Of String, Object))
        While iPos < message.Length AndAlso message(iPos) < &HFE
            Dim sName As String = Encoding.Unicode.GetString(message, iPos + 1, message(iPos) * 2)
            iPos += 1 + message(iPos) * 2 + 1
            values.Add(New KeyValuePair(Of String, Object)(sName, ReadValue(message, iPos)))
        End While
        Dim parameters As New List(Of KeyValuePair(Of String, Object))
        For i As Integer = 2 To values.Count - 1
            parameters.Add(values(i))
        Next
        Run(reply, CStr(values(0).Value), parameters)
    End Sub

    ''' <summary>
    ''' Reads a parameter's type and value; Nothing stands for NULL.
    ''' </summary>
    Private Function ReadValue(ByVal message As Byte(), ByRef iPos As Integer) As Object
        Dim iType As Byte = message(iPos)
        iPos += 1
        Select Case iType
            Case &H26, &H68, &H6D
                Dim iLength As Integer = message(iPos + 1)
                iPos += 2 + iLength
                If iLength = 0 Then Return Nothing
                Dim iStart As Integer = iPos - iLength
                If iType = &H68 Then Return message(iStart) <> 0
                If iType = &H6D Then Return If(iLength = 4, CDbl(BitConverter.ToSingle(message, iStart)), BitConverter.ToDouble(message, iStart))
                Select Case iLength
                    Case 1 : Return CLng(message(iStart))
                    Case 2 : Return CLng(BitConverter.ToInt16(message, iStart))
                    Case 4 : Return CLng(BitConverter.ToInt32(message, iStart))
                    Case Else : Return BitConverter.ToInt64(message, iStart)
                End Select
            Case &HE7, &HEF, &HA7, &HAF, &HA5, &HAD
                Dim iMaxLength As Integer = BitConverter.ToUInt16(message, iPos)
                iPos += 2
                If iType <> &HA5 And iType <> &HAD Then iPos += 5
                Dim data As Byte()
                If iMaxLength = &HFFFF Then
                    data = ReadPlp(message, iPos)
                Else
                    Dim iLength As Integer = BitConverter.ToUInt16(message, iPos)
                    iPos += 2
                    If iLength = &HFFFF Then Return Nothing
                    data = New Byte(iLength - 1) {}
                    Array.Copy(message, iPos, data, 0, iLength)
                    iPos += iLength
                End If
                If data Is Nothing Then Return Nothing
                If iType = &HE7 Or iType = &HEF Then Return Encoding.Unicode.GetString(data)
                ' Varchar and char parameters are decoded as code page 1252 whatever collation the
                ' client sent, while SQL Server decodes them by that collation.
                If iType = &HA7 Or iType = &HAF Then Return Encoding.GetEncoding(1252).GetString(data)
                Return data
            Case Else
                ' Types outside integers, bit, float, character and binary, such as date, time or
                ' decimal, are refused here, while SQL Server accepts them as parameters.
                Throw New NotSupportedException("Parameters of type 0x" & Hex(iType) & " are not served.")
        End Select
    End Function

    Private Function ReadPlp(ByVal message As Byte(), ByRef iPos As Integer) As Byte()
        Dim total As ULong = BitConverter.ToUInt64(message, iPos)
        iPos += 8
        If total = ULong.MaxValue Then Return Nothing
        Dim data As New MemoryStream
        Do
            Dim iChunk As Integer = CInt(BitConverter.ToUInt32(message, iPos))
            iPos += 4
            If iChunk = 0 Then Exit Do
            data.Write(message, iPos, iChunk)
            iPos += iChunk
        Loop
        Return data.ToArray()
    End Function

    Private Sub Run(ByVal reply As Stream, ByVal sStatement As String, ByVal parameters As List(Of KeyValuePair(Of String, Object)))
        ' All connections share the one in-memory database, so a table made over one connection is
        ' seen by every other and is gone when this program ends, unlike a SQL Server database.
        SyncLock database
            Using command As New SqliteCommand(sStatement, database)
                For Each parameter As KeyValuePair(Of String, Object) In parameters
                    command.Parameters.AddWithValue(parameter.Key, If(parameter.Value, DBNull.Value))
                Next
                Using reader As SqliteDataReader = command.ExecuteReader()
                    Do
                        If reader.FieldCount > 0 Then WriteResult(reply, reader)
                    Loop While reader.NextResult()
                    WriteDone(reply, &H10, Math.Max(reader.RecordsAffected, 0))
                End Using
            End Using
        End SyncLock
    End Sub

    Private Sub WriteResult(ByVal reply As Stream, ByVal reader As SqliteDataReader)
        Dim rows As New List(Of Object())
        While reader.Read()
            Dim values(reader.FieldCount - 1) As Object
            reader.GetValues(values)
            rows.Add(values)
        End While
        Dim kinds(reader.FieldCount - 1) As Kind
        reply.WriteByte(&H81)
        WriteUShort(reply, reader.FieldCount)
        For i As Integer = 0 To reader.FieldCount - 1
            kinds(i) = KindOf(reader.GetDataTypeName(i), rows.Select(Function(r) r(i)).FirstOrDefault(Function(v) Not IsDBNull(v)))
            ' Every column goes out with user type 0 and the nullable flag, as an 8-byte integer,
            ' an 8-byte float, nvarchar(max) or varbinary(max), whatever its declared type; SQL
            ' Server reports each column's own type and length.
            reply.Write({0, 0, 0, 0, 1, 0}, 0, 6)
            Select Case kinds(i)
                Case Kind.Number : reply.Write({&H26, 8}, 0, 2)
                Case Kind.Real : reply.Write({&H6D, 8}, 0, 2)
                Case Kind.Text
                    reply.Write({&HE7, &HFF, &HFF}, 0, 3)
                    reply.Write(collation, 0, 5)
                Case Kind.Bytes : reply.Write({&HA5, &HFF, &HFF}, 0, 3)
            End Select
            Dim name As Byte() = BVarChar(reader.GetName(i))
            reply.Write(name, 0, name.Length)
        Next
        For Each values As Object() In rows
            reply.WriteByte(&HD1)
            For i As Integer = 0 To values.Length - 1
                WriteValue(reply, kinds(i), values(i))
            Next
        Next
        WriteDone(reply, &H11, rows.Count)
    End Sub

    ''' <summary>
    ''' A column's kind follows its declared type, or else its first value.
    ''' </summary>
    Private Function KindOf(ByVal sDeclared As String, ByVal first As Object) As Kind
        sDeclared = If(sDeclared, "").ToUpper
        If sDeclared.Contains("INT") Then Return Kind.Number
        If sDeclared.Contains("REAL") Or sDeclared.Contains("FLOA") Or sDeclared.Contains("DOUB") Then Return Kind.Real
        If sDeclared.Contains("BLOB") Or sDeclared.Contains("BINARY") Then Return Kind.Bytes
        If sDeclared <> "" Or first Is Nothing Then Return Kind.Text
        If TypeOf first Is Long Or TypeOf first Is Integer Then Return Kind.Number
        If TypeOf first Is Double Then Return Kind.Real
        If TypeOf first Is Byte() Then Return Kind.Bytes
        Return Kind.Text
    End Function

    Private Sub WriteValue(ByVal reply As Stream, ByVal valueKind As Kind, ByVal value As Object)
        If IsDBNull(value) Then
            If valueKind = Kind.Number Or valueKind = Kind.Real Then reply.WriteByte(0) Else reply.Write(BitConverter.GetBytes(ULong.MaxValue), 0, 8)
            Exit Sub
        End If
        Select Case valueKind
            Case Kind.Number
                reply.WriteByte(8)
                reply.Write(BitConverter.GetBytes(CLng(value)), 0, 8)
            Case Kind.Real
                reply.WriteByte(8)
                reply.Write(BitConverter.GetBytes(CDbl(value)), 0, 8)
            Case Else
                Dim data As Byte()
                If TypeOf value Is Byte() Then
                    data = DirectCast(value, Byte())
                ElseIf TypeOf value Is Date Then
                    data = Encoding.Unicode.GetBytes(CDate(value).ToString("yyyy-MM-dd HH:mm:ss"))
                Else
                    data = Encoding.Unicode.GetBytes(Convert.ToString(value, Globalization.CultureInfo.InvariantCulture))
                End If
                reply.Write(BitConverter.GetBytes(CULng(data.Length)), 0, 8)
                If data.Length > 0 Then
                    reply.Write(BitConverter.GetBytes(data.Length), 0, 4)
                    reply.Write(data, 0, data.Length)
                End If
                reply.Write(BitConverter.GetBytes(0), 0, 4)
        End Select
    End Sub

    Private Sub WriteError(ByVal reply As Stream, ByVal sMessage As String)
        Dim text As Byte() = Encoding.Unicode.GetBytes(sMessage)
        Dim server As Byte() = BVarChar("SQLite")
        reply.WriteByte(&HAA)
        WriteUShort(reply, 4 + 1 + 1 + 2 + text.Length + server.Length + 1 + 4)
        reply.Write(BitConverter.GetBytes(50000), 0, 4)
        reply.WriteByte(1)
        reply.WriteByte(16)
        WriteUShort(reply, sMessage.Length)
        reply.Write(text, 0, text.Length)
        reply.Write(server, 0, server.Length)
        reply.WriteByte(0)
        reply.Write(BitConverter.GetBytes(1), 0, 4)
    End Sub

    Private Sub WriteDone(ByVal reply As Stream, ByVal iStatus As Integer, ByVal iRows As Long)
        reply.WriteByte(&HFD)
        WriteUShort(reply, iStatus)
        WriteUShort(reply, 0)
        reply.Write(BitConverter.GetBytes(iRows), 0, 8)
    End Sub

    Private Sub WriteUShort(ByVal reply As Stream, ByVal iValue As Integer)
        reply.WriteByte(CByte(iValue And 255))
        reply.WriteByte(CByte(iValue >> 8))
    End Sub

    Private Function BVarChar(ByVal sText As String) As Byte()
        Dim data As Byte() = Encoding.Unicode.GetBytes(sText)
        Dim result(data.Length) As Byte
        result(0) = CByte(sText.Length)
        Array.Copy(data, 0, result, 1, data.Length)
        Return result
    End Function
End Module
