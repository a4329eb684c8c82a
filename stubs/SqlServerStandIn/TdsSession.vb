' SQL Server stand-in (stubs/): one client connection. TDS messages come in; each statement runs on
' SQLite and goes back as TDS tokens. The Windows sign-in is a stand-in too: any NTLM user is taken
' and nothing is verified.
Imports System.IO
Imports System.Net.Sockets
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

''' <summary>
''' Serves one client connection: Run reads each TDS message and dispatches it by type; the handlers
''' write tokens into one shared reply buffer, and Send flushes it after every message.
''' </summary>
Class TdsSession

    ' SQL_Latin1_General_CP1_CI_AS (code page 1252), for the login and every string column.
    Private Shared ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}
    ' SqlClient wraps schema queries in these; the text between them goes to SQLite.
    Private Shared ReadOnly SetOption As New Regex("\bSET\s+(FMTONLY|NO_BROWSETABLE)\s+(ON|OFF)\b;?", RegexOptions.IgnoreCase)

    Private ReadOnly client As TcpClient
    Private ReadOnly stream As NetworkStream
    Private ReadOnly reply As New MemoryStream
    Private ReadOnly w As New BinaryWriter(reply, Encoding.Unicode)
    Private database As String
    Private db As SqliteConnection
    Private fmtOnly, browse As Boolean

    Sub New(client As TcpClient)
        Me.client = client
        stream = client.GetStream()
    End Sub

    Sub Run()
        Try
            Dim type As Byte
            Dim message = ReadMessage(type)
            While message IsNot Nothing
                Select Case type
                    Case &H12 : PreLogin()
                    Case &H10 : Login(message)
                    Case &H11 : LoggedIn()
                    Case &H1 : Execute(Encoding.Unicode.GetString(message, HeadersLength(message), message.Length - HeadersLength(message)), New Dictionary(Of String, Object))
                    Case &H3 : Rpc(message)
                    Case &H6 : Done(&H20, 0, 0)
                End Select
                Send()
                message = ReadMessage(type)
            End While
        Catch ex As Exception
            Console.WriteLine("connection dropped: " & ex.Message)
        Finally
            If db IsNot Nothing Then db.Close()
            client.Close()
        End Try
    End Sub

    Private Function ReadMessage(ByRef type As Byte) As Byte()
        Dim body As New MemoryStream
        Dim header(7) As Byte
        Do
            If Not ReadFully(header) Then Return Nothing
            type = header(0)
            Dim data(header(2) * 256 + header(3) - 9) As Byte
            If Not ReadFully(data) Then Return Nothing
            body.Write(data, 0, data.Length)
        Loop Until (header(1) And 1) = 1
        Return body.ToArray()
    End Function

    Private Function ReadFully(buffer As Byte()) As Boolean
        Dim got = 0
        While got < buffer.Length
            Dim n = stream.Read(buffer, got, buffer.Length - got)
            If n = 0 Then Return False
            got += n
        End While
        Return True
    End Function

    ''' <summary>Sends the reply as one message of tabular-result packets.</summary>
    Private Sub Send()
        Dim data = reply.ToArray()
        reply.SetLength(0)
        Dim offset = 0
        While offset < data.Length
            Dim size = Math.Min(4088, data.Length - offset)
            Dim packet(size + 7) As Byte
            packet(0) = 4
            packet(1) = If(offset + size = data.Length, 1, 0)
            packet(2) = (size + 8) >> 8
            packet(3) = (size + 8) And 255
            Array.Copy(data, offset, packet, 8, size)
            stream.Write(packet, 0, packet.Length)
            offset += size
        End While
    End Sub

    Private Shared Function HeadersLength(message As Byte()) As Integer
        Return BitConverter.ToInt32(message, 0)
    End Function

    Private Sub BVarChar(text As String)
        w.Write(CByte(text.Length))
        w.Write(text.ToCharArray())
    End Sub

    Private Sub UsVarChar(text As String)
        w.Write(CUShort(text.Length))
        w.Write(text.ToCharArray())
    End Sub

    ''' <summary>Writes a token whose body starts with its length.</summary>
    Private Sub Token(type As Byte, body As Action)
        w.Write(type)
        w.Write(CUShort(0))
        Dim start = reply.Position
        body()
        Dim length = reply.Position - start
        reply.Position = start - 2
        w.Write(CUShort(length))
        reply.Position = start + length
    End Sub

    Private Sub Done(status As Integer, curCmd As Integer, count As Long)
        w.Write(CByte(&HFD))
        w.Write(CUShort(status))
        w.Write(CUShort(curCmd))
        w.Write(count)
    End Sub

    Private Sub Failure(text As String)
        Token(&HAA, Sub()
                        ' Every error goes out as number 50000, class 16, state 1, whatever went
                        ' wrong. SQL Server sends each error's own number, such as 2627 for a
                        ' primary key violation, so client code that checks SqlException.Number
                        ' sees different values here.
                        w.Write(50000)
                        w.Write(New Byte() {1, 16})
                        UsVarChar(text)
                        BVarChar("localhost")
                        BVarChar("")
                        w.Write(1)
                    End Sub)
    End Sub

    Private Sub PreLogin()
        ' VERSION, ENCRYPTION (not supported), INSTOPT, MARS (off)
        Dim ids As Byte() = {0, 1, 2, 4}
        Dim values As Byte()() = {New Byte() {15, 0, 7, &HD0, 0, 0}, New Byte() {2}, New Byte() {0}, New Byte() {0}}
        Dim offset = ids.Length * 5 + 1
        For i = 0 To ids.Length - 1
            w.Write(New Byte() {ids(i), 0, offset, 0, values(i).Length})
            offset += values(i).Length
        Next
        w.Write(CByte(&HFF))
        For Each value In values
            w.Write(value)
        Next
    End Sub

    Private Sub Login(message As Byte())
        database = Encoding.Unicode.GetString(message, BitConverter.ToUInt16(message, 68), BitConverter.ToUInt16(message, 70) * 2)
        ' A login with no SSPI bytes (a SQL Server login) is let in without any check of user or
        ' password, unlike SQL Server, which checks them.
        If BitConverter.ToUInt16(message, 80) = 0 Then
            LoggedIn()
            Return
        End If
        ' The NTLM message inside the SPNEGO token that starts at ibSSPI.
        Dim ntlm = BitConverter.ToUInt16(message, 78)
        While Encoding.ASCII.GetString(message, ntlm, 8) <> "NTLMSSP" & vbNullChar
            ntlm += 1
        End While
        ' SPNEGO NegTokenResp: accept-incomplete, mechanism NTLMSSP, the NTLM CHALLENGE as response token.
        Dim sspi = Der(&HA1, Der(&H30, New Byte() {&HA0, 3, &HA, 1, 1},
                                 New Byte() {&HA1, 12, 6, 10, 43, 6, 1, 4, 1, &H82, &H37, 2, 2, 10},
                                 Der(&HA2, Der(4, NtlmChallenge(BitConverter.ToUInt32(message, ntlm + 12))))))
        w.Write(CByte(&HED))
        w.Write(CUShort(sspi.Length))
        w.Write(sspi)
    End Sub

    Private Shared Function NtlmChallenge(clientFlags As UInteger) As Byte()
        Dim domain = Encoding.Unicode.GetBytes(Environment.UserDomainName)
        Dim host = Encoding.Unicode.GetBytes(Environment.MachineName)
        Dim info As New MemoryStream
        Dim infoWriter As New BinaryWriter(info)
        ' NetBIOS domain and computer, DNS domain and computer, the current time (the client refuses
        ' a stale one), end of list
        Dim ids As UShort() = {2, 1, 4, 3, 7, 0}
        Dim values As Byte()() = {domain, host, domain, host, BitConverter.GetBytes(DateTime.UtcNow.ToFileTimeUtc()), New Byte() {}}
        For i = 0 To ids.Length - 1
            infoWriter.Write(ids(i))
            infoWriter.Write(CUShort(values(i).Length))
            infoWriter.Write(values(i))
        Next
        Dim challenge(7) As Byte
        Call New Random().NextBytes(challenge)
        Dim message As New MemoryStream
        Dim m As New BinaryWriter(message)
        m.Write(Encoding.ASCII.GetBytes("NTLMSSP" & vbNullChar))
        m.Write(2)
        m.Write(CUShort(domain.Length))
        m.Write(CUShort(domain.Length))
        m.Write(56)
        ' The client's flags less OEM, with TARGET_INFO and the domain target type.
        m.Write((clientFlags And Not 2UI) Or &H810000UI)
        m.Write(challenge)
        m.Write(0L)
        m.Write(CUShort(info.Length))
        m.Write(CUShort(info.Length))
        m.Write(56 + domain.Length)
        m.Write(New Byte() {6, 1, &HB1, &H1D, 0, 0, 0, 15})
        m.Write(domain)
        m.Write(info.ToArray())
        Return message.ToArray()
    End Function

    ''' <summary>One DER element: tag, definite length, then the parts.</summary>
    Private Shared Function Der(tag As Byte, ParamArray parts As Byte()()) As Byte()
        Dim body = parts.SelectMany(Function(part) part).ToArray()
        Dim head As New List(Of Byte) From {tag}
        If body.Length >= 256 Then
            head.AddRange({&H82, CByte(body.Length >> 8), CByte(body.Length And 255)})
        ElseIf body.Length >= 128 Then
            head.AddRange({&H81, CByte(body.Length)})
        Else
            head.Add(CByte(body.Length))
        End If
        Return head.Concat(body).ToArray()
    End Function

    Private Sub LoggedIn()
        Try
            db = OpenDatabase(database)
        Catch ex As Exception
            Failure("Cannot open database """ & database & """ requested by the login. " & ex.Message)
            Done(2, 0, 0)
            Return
        End Try
        Token(&HAD, Sub()
                        w.Write(New Byte() {1, &H74, 0, 0, 4})
                        BVarChar("SQL Server stand-in")
                        w.Write(New Byte() {15, 0, 7, &HD0})
                    End Sub)
        Token(&HE3, Sub()
                        w.Write(CByte(1))
                        BVarChar(database)
                        BVarChar("master")
                    End Sub)
        Token(&HE3, Sub()
                        w.Write(New Byte() {7, 5})
                        w.Write(Collation)
                        w.Write(CByte(0))
                    End Sub)
        Done(0, 0, 0)
    End Sub

    ''' <summary>sp_executesql: the statement, its parameter list, then the parameters.</summary>
    Private Sub Rpc(message As Byte())
        Dim r As New BinaryReader(New MemoryStream(message), Encoding.Unicode)
        r.BaseStream.Position = HeadersLength(message)
        ' Any RPC other than sp_executesql throws here, and Run's catch then closes the
        ' connection. SQL Server runs any procedure called this way.
        If r.ReadUInt16() <> &HFFFF OrElse r.ReadUInt16() <> 10 Then Throw New NotSupportedException("only sp_executesql is served")
        r.ReadUInt16()
        Dim sql As String = Nothing
        Dim values As New Dictionary(Of String, Object)
        Dim index = 0
        While r.BaseStream.Position < message.Length
            Dim name = New String(r.ReadChars(r.ReadByte()))
            r.ReadByte()
            Dim value = ReadValue(r)
            If index = 0 Then sql = value
            If index > 1 Then values(name) = value
            index += 1
        End While
        ' As on SQL Server, SET options inside sp_executesql end with it.
        Dim sessionModes = {fmtOnly, browse}
        Execute(sql, values)
        fmtOnly = sessionModes(0)
        browse = sessionModes(1)
    End Sub

    Private Shared Function ReadValue(r As BinaryReader) As Object
        Dim type = r.ReadByte()
        Select Case type
            Case &H26, &H68, &H6D ' INTN, BITN, FLTN
                r.ReadByte()
                Dim bytes = r.ReadBytes(r.ReadByte())
                If bytes.Length = 0 Then Return DBNull.Value
                If type = &H6D Then Return If(bytes.Length = 4, BitConverter.ToSingle(bytes, 0), BitConverter.ToDouble(bytes, 0))
                Select Case bytes.Length
                    Case 1 : Return bytes(0)
                    Case 2 : Return BitConverter.ToInt16(bytes, 0)
                    Case 4 : Return BitConverter.ToInt32(bytes, 0)
                    Case Else : Return BitConverter.ToInt64(bytes, 0)
                End Select
            Case &HE7, &HEF ' NVARCHAR, NCHAR
                r.ReadBytes(7)
                Dim size = r.ReadUInt16()
                If size = &HFFFF Then Return DBNull.Value
                Return New String(r.ReadChars(size \ 2))
            Case Else
                ' Parameter types other than the integer, bit, float and nvarchar/nchar cases
                ' above throw, and the connection drops. SQL Server accepts every TDS type, such
                ' as datetime, decimal or varbinary.
                Throw New NotSupportedException("TDS type 0x" & type.ToString("X2"))
        End Select
    End Function

    ''' <summary>Runs a batch: SET FMTONLY and NO_BROWSETABLE switch this session's modes, the rest
    ''' goes to SQLite. Under FMTONLY only metadata comes back; under NO_BROWSETABLE the base table
    ''' and key columns come with it.</summary>
    Private Sub Execute(sql As String, values As Dictionary(Of String, Object))
        ' SetOption matches only FMTONLY and NO_BROWSETABLE. Any other SET statement, such as SET
        ' NOCOUNT ON, is sent to SQLite as text and fails there, while SQL Server accepts it.
        Dim parts = SetOption.Split(sql)
        For i = 0 To parts.Length - 1 Step 3
            If parts(i).Trim().Trim(";"c) <> "" AndAlso Not Statement(parts(i), values) Then Exit For
            If i + 2 < parts.Length Then
                Dim isOn = parts(i + 2).ToUpper() = "ON"
                If parts(i + 1).ToUpper() = "FMTONLY" Then fmtOnly = isOn Else browse = isOn
            End If
        Next
        Done(0, 0, 0)
    End Sub

    Private Function Statement(sql As String, values As Dictionary(Of String, Object)) As Boolean
        Try
            Using cmd As New SqliteCommand(ToSqlite(sql), db)
                For Each value In values
                    cmd.Parameters.Add(New SqliteParameter(value.Key, value.Value))
                Next
                Dim behavior = If(fmtOnly, CommandBehavior.SchemaOnly, CommandBehavior.Default) Or
                               If(browse, CommandBehavior.KeyInfo, CommandBehavior.Default)
                Using reader = cmd.ExecuteReader(behavior)
                    Dim anyResult = False
                    Do
                        If reader.FieldCount > 0 Then
                            Done(&H11, &HC1, Results(reader))
                            anyResult = True
                        End If
                    Loop While reader.NextResult()
                    ' DONE_MORE and DONE_COUNT: DataAdapter.Update checks this count.
                    If Not anyResult Then Done(&H11, 0, reader.RecordsAffected)
                End Using
            End Using
            Return True
        Catch ex As Exception
            Failure(ex.Message)
            Done(3, 0, 0)
            Return False
        End Try
    End Function

    ''' <summary>COLMETADATA, under NO_BROWSETABLE TABNAME and COLINFO, then the rows unless
    ''' FMTONLY is on. Returns the row count.</summary>
    Private Function Results(reader As SqliteDataReader) As Long
        Dim count = reader.FieldCount
        Dim sizes(count - 1) As Integer
        w.Write(CByte(&H81))
        w.Write(CUShort(count))
        For i = 0 To count - 1
            w.Write(0)
            w.Write(CUShort(&H9))
            ' Columns go out as one of three TDS types: a 4- or 8-byte integer, an 8-byte float,
            ' or nvarchar(8000) text. Boolean and byte columns therefore reach the client as
            ' Int32, decimals as Double, and dates or any other type as strings, where SQL Server
            ' would send bit, decimal and datetime values with their own types.
            Select Case Type.GetTypeCode(reader.GetFieldType(i))
                Case TypeCode.Boolean, TypeCode.Byte, TypeCode.Int16, TypeCode.Int32
                    sizes(i) = 4
                    w.Write(New Byte() {&H26, 4})
                Case TypeCode.Int64
                    sizes(i) = 8
                    w.Write(New Byte() {&H26, 8})
                Case TypeCode.Single, TypeCode.Double, TypeCode.Decimal
                    sizes(i) = -8
                    w.Write(New Byte() {&H6D, 8})
                Case Else
                    w.Write(CByte(&HE7))
                    w.Write(CUShort(8000))
                    w.Write(Collation)
            End Select
            BVarChar(reader.GetName(i))
        Next
        If browse Then KeyInfo(reader.GetSchemaTable())
        Dim rows = 0L
        While Not fmtOnly AndAlso reader.Read()
            w.Write(CByte(&HD1))
            For i = 0 To count - 1
                Dim value = reader.GetValue(i)
                If sizes(i) = 0 Then
                    If IsDBNull(value) Then
                        w.Write(CUShort(&HFFFF))
                    Else
                        Dim text = Encoding.Unicode.GetBytes(Convert.ToString(value))
                        w.Write(CUShort(text.Length))
                        w.Write(text)
                    End If
                ElseIf IsDBNull(value) Then
                    w.Write(CByte(0))
                Else
                    w.Write(CByte(Math.Abs(sizes(i))))
                    If sizes(i) = 4 Then w.Write(Convert.ToInt32(value))
                    If sizes(i) = 8 Then w.Write(Convert.ToInt64(value))
                    If sizes(i) = -8 Then w.Write(Convert.ToDouble(value))
                End If
            Next
            rows += 1
        End While
        Return rows
    End Function

    ''' <summary>TABNAME and COLINFO: each column's base table, base name and key flag, from which
    ''' SqlCommandBuilder writes its statements.</summary>
    Private Sub KeyInfo(schema As DataTable)
        Dim tables As New List(Of String)
        For Each row As DataRow In schema.Rows
            Dim table = Convert.ToString(row("BaseTableName"))
            If table <> "" AndAlso Not tables.Contains(table) Then tables.Add(table)
        Next
        Token(&HA4, Sub()
                        For Each table In tables
                            w.Write(CByte(1))
                            UsVarChar(table)
                        Next
                    End Sub)
        Token(&HA5, Sub()
                        For Each row As DataRow In schema.Rows
                            Dim table = tables.IndexOf(Convert.ToString(row("BaseTableName"))) + 1
                            Dim baseName = Convert.ToString(row("BaseColumnName"))
                            Dim renamed = baseName <> "" AndAlso baseName <> Convert.ToString(row("ColumnName"))
                            w.Write(CByte(row("ColumnOrdinal") + 1))
                            w.Write(CByte(table))
                            ' expression, key, different name
                            w.Write(CByte(If(table = 0, 4, 0) Or If(True.Equals(row("IsKey")), 8, 0) Or If(renamed, &H20, 0)))
                            If renamed Then BVarChar(baseName)
                        Next
                    End Sub)
    End Sub

End Class
