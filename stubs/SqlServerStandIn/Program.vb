' Stand-in for SQL Server, for tests and tries on machines that have none. It speaks just enough of
' SQL Server's wire protocol (TDS 7.4) for System.Data.SqlClient: PRELOGIN (no encryption), LOGIN7 (any
' login is accepted; sign-in is not rebuilt) and SQL batches, which it hands unchanged to PostgreSQL
' through Npgsql and answers with PostgreSQL's result sets or errors.
' Usage: SqlServerStandIn <port on 127.0.0.1> <PostgreSQL connection string>
Module Program

    Private m_PgConnectionString As String

    Sub Main(ByVal args As String())
        m_PgConnectionString = args(1)

        ' PostgreSQL has no two-argument ISNULL; SQL Server's one is COALESCE of the two.
        Using pg As New NpgsqlConnection(m_PgConnectionString)
            pg.Open()
            Using cmd As New NpgsqlCommand("CREATE OR REPLACE FUNCTION isnull(anycompatible, anycompatible) RETURNS anycompatible LANGUAGE sql IMMUTABLE AS 'SELECT COALESCE($1, $2)'", pg)
                cmd.ExecuteNonQuery()
            End Using
        End Using

        Dim listener As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        listener.Start()
        Console.WriteLine("SQL Server stand-in listening on 127.0.0.1:" & args(0))
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            Dim serving As New Thread(Sub() Serve(client))
            serving.IsBackground = True
            serving.Start()
        Loop
    End Sub

    Private Sub Serve(ByVal client As TcpClient)
        Using pg As New NpgsqlConnection(m_PgConnectionString), stream As NetworkStream = client.GetStream()
            Dim type As Byte
            Dim body As Byte() = ReadMessage(stream, type)
            Do While body IsNot Nothing
                Select Case type
                    Case &H12 ' PRELOGIN
                        Send(stream, PreLogin())
                    Case &H10 ' LOGIN7
                        pg.Open()
                        Send(stream, LoginAck())
                    Case &H1 ' SQL batch
                        Send(stream, RunBatch(pg, body))
                    Case &H6 ' attention
                        Send(stream, Done(&H20, 0))
                End Select
                body = ReadMessage(stream, type)
            Loop
        End Using
    End Sub

    ''' <summary>Reads the packets of one message; Nothing once the client has gone.</summary>
    Private Function ReadMessage(ByVal stream As Stream, ByRef type As Byte) As Byte()
        Dim body As New MemoryStream
        Dim header(7) As Byte
        Try
            Do
                If Not ReadFull(stream, header) Then Return Nothing
                type = header(0)
                Dim data(header(2) * 256 + header(3) - 9) As Byte
                If Not ReadFull(stream, data) Then Return Nothing
                body.Write(data, 0, data.Length)
            Loop Until (header(1) And 1) = 1
        Catch ex As IOException
            Return Nothing
        End Try
        Return body.ToArray()
    End Function

    Private Function ReadFull(ByVal stream As Stream, ByVal buffer As Byte()) As Boolean
        Dim offset As Integer = 0
        Do While offset < buffer.Length
            Dim n As Integer = stream.Read(buffer, offset, buffer.Length - offset)
            If n = 0 Then Return False
            offset += n
        Loop
        Return True
    End Function

    ''' <summary>Sends a reply as tabular-result packets of at most 4096 bytes.</summary>
    Private Sub Send(ByVal stream As Stream, ByVal payload As Byte())
        Dim offset As Integer = 0
        Dim id As Integer = 1
        Do
            Dim n As Integer = Math.Min(4088, payload.Length - offset)
            Dim last As Boolean = offset + n = payload.Length
            Dim header As Byte() = {4, CByte(If(last, 1, 0)), CByte((n + 8) >> 8), CByte((n + 8) And 255), 0, 0, CByte(id And 255), 0}
            stream.Write(header, 0, 8)
            stream.Write(payload, offset, n)
            offset += n
            id += 1
        Loop Until offset = payload.Length
    End Sub

    Private Function PreLogin() As Byte()
        ' Options VERSION, ENCRYPTION (2: not supported), INSTOPT and MARS, then their data.
        Return New Byte() {0, 0, 21, 0, 6, 1, 0, 27, 0, 1, 2, 0, 28, 0, 1, 4, 0, 29, 0, 1, &HFF,
                           16, 0, 0, 0, 0, 0, 2, 0, 0}
    End Function

    Private Function LoginAck() As Byte()
        Dim ms As New MemoryStream
        Dim w As New BinaryWriter(ms)
        Dim name As String = "SQL Server stand-in"
        w.Write(CByte(&HAD))
        w.Write(CUShort(10 + 2 * name.Length))
        w.Write(New Byte() {1, &H74, 0, 0, 4})
        WriteBVarchar(w, name)
        w.Write(New Byte() {16, 0, 0, 0})
        ' ENVCHANGE of the SQL collation (LCID 0x0409): the client takes its name lookup's culture from it.
        w.Write(New Byte() {&HE3, 8, 0, 7, 5, 9, 4, &HD0, 0, &H34, 0})
        w.Write(Done(0, 0))
        Return ms.ToArray()
    End Function

    Private Function Done(ByVal status As Integer, ByVal count As Long) As Byte()
        Dim ms As New MemoryStream
        Dim w As New BinaryWriter(ms)
        w.Write(CByte(&HFD))
        w.Write(CUShort(status))
        w.Write(CUShort(&HC1))
        w.Write(count)
        Return ms.ToArray()
    End Function

    Private Sub WriteBVarchar(ByVal w As BinaryWriter, ByVal text As String)
        w.Write(CByte(text.Length))
        w.Write(Encoding.Unicode.GetBytes(text))
    End Sub

    ''' <summary>
    ''' Runs the batch (after its ALL_HEADERS) on PostgreSQL: each result set goes back as COLMETADATA, a
    ''' ROW per row and DONE; a PostgreSQL error as an ERROR token alone.
    ''' </summary>
    Private Function RunBatch(ByVal pg As NpgsqlConnection, ByVal body As Byte()) As Byte()
        Dim skip As Integer = BitConverter.ToInt32(body, 0)
        Dim sql As String = Encoding.Unicode.GetString(body, skip, body.Length - skip)
        Dim ms As New MemoryStream
        Dim w As New BinaryWriter(ms)
        Try
            Using cmd As New NpgsqlCommand(sql, pg), reader As NpgsqlDataReader = cmd.ExecuteReader()
                Do
                    If reader.FieldCount > 0 Then
                        w.Write(CByte(&H81))
                        w.Write(CUShort(reader.FieldCount))
                        Dim sizes(reader.FieldCount - 1) As Integer
                        For i As Integer = 0 To reader.FieldCount - 1
                            w.Write(0) ' user type
                            w.Write(CUShort(1)) ' nullable
                            sizes(i) = IntegerSize(reader.GetFieldType(i))
                            If sizes(i) > 0 Then
                                w.Write(New Byte() {&H26, CByte(sizes(i))}) ' INTN
                            Else
                                w.Write(New Byte() {&HE7, &H40, &H1F, 9, 4, &HD0, 0, &H34}) ' NVARCHAR(4000)
                            End If
                            WriteBVarchar(w, reader.GetName(i))
                        Next
                        Dim rows As Long = 0
                        Do While reader.Read()
                            w.Write(CByte(&HD1))
                            For i As Integer = 0 To reader.FieldCount - 1
                                WriteValue(w, reader.GetValue(i), sizes(i))
                            Next
                            rows += 1
                        Loop
                        w.Write(Done(&H11, rows))
                    End If
                Loop While reader.NextResult()
                w.Write(Done(If(reader.RecordsAffected >= 0, &H10, 0), Math.Max(reader.RecordsAffected, 0)))
            End Using
        Catch ex As PostgresException
            ms = New MemoryStream
            w = New BinaryWriter(ms)
            w.Write(CByte(&HAA))
            w.Write(CUShort(14 + 2 * ex.MessageText.Length))
            w.Write(50000)
            w.Write(New Byte() {1, 16})
            w.Write(CUShort(ex.MessageText.Length))
            w.Write(Encoding.Unicode.GetBytes(ex.MessageText))
            w.Write(New Byte() {0, 0})
            w.Write(0)
            w.Write(Done(2, 0))
        End Try
        Return ms.ToArray()
    End Function

    Private Function IntegerSize(ByVal type As Type) As Integer
        If type Is GetType(Short) Then Return 2
        If type Is GetType(Integer) Then Return 4
        If type Is GetType(Long) Then Return 8
        Return 0
    End Function

    ''' <summary>An integer of its size, or text as UTF-16 of at most 4000 characters; NULL stays NULL.</summary>
    Private Sub WriteValue(ByVal w As BinaryWriter, ByVal value As Object, ByVal size As Integer)
        If size > 0 Then
            If value Is DBNull.Value Then
                w.Write(CByte(0))
            Else
                w.Write(CByte(size))
                w.Write(BitConverter.GetBytes(Convert.ToInt64(value)), 0, size)
            End If
        ElseIf value Is DBNull.Value Then
            w.Write(CUShort(&HFFFF))
        Else
            Dim text As String = Convert.ToString(value, Globalization.CultureInfo.InvariantCulture)
            text = text.Substring(0, Math.Min(text.Length, 4000))
            w.Write(CUShort(2 * text.Length))
            w.Write(Encoding.Unicode.GetBytes(text))
        End If
    End Sub

End Module
