' SQL Server stand-in, for machines where SQL Server can't be had: it speaks the part of TDS 7.4 that
' SqlClient uses for the program's calls (PRELOGIN, LOGIN7, SQL batch, RPC sp_executesql) and hands every
' statement to SQLite. It takes any login.
' Usage: dotnet run --project stubs/SqlServer -- <port> <database file> <schema file>
Module Program
    Private ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}
    Private ConnectionString As String

    Sub Main(args As String())
        ConnectionString = "Data Source=" & args(1)
        If Not File.Exists(args(1)) Then
            Using db As New SqliteConnection(ConnectionString), cmd = db.CreateCommand()
                db.Open()
                cmd.CommandText = File.ReadAllText(args(2))
                cmd.ExecuteNonQuery()
            End Using
        End If
        Dim listener As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        listener.Start()
        Console.WriteLine("SQL Server stand-in listening on 127.0.0.1:" & args(0))
        Do
            Dim client = listener.AcceptTcpClient()
            Task.Run(Sub() Serve(client))
        Loop
    End Sub

    Private Sub Serve(client As TcpClient)
        Using stream = client.GetStream(), db As New SqliteConnection(ConnectionString)
            db.Open()
            Try
                Do
                    Dim header(7) As Byte, message As New MemoryStream()
                    Do
                        stream.ReadExactly(header)
                        Dim data(header(2) * 256 + header(3) - 9) As Byte
                        stream.ReadExactly(data)
                        message.Write(data)
                    Loop Until (header(1) And 1) = 1
                    message.Position = 0
                    Dim r As New BinaryReader(message), w As New BinaryWriter(New MemoryStream())
                    Select Case header(0)
                        Case &H12 ' PRELOGIN: VERSION and ENCRYPTION = NOT_SUP
                            w.Write(New Byte() {0, 0, 11, 0, 6, 1, 0, 17, 0, 1, &HFF, 16, 0, 0, 0, 0, 0, 2})
                        Case &H10 ' LOGIN7
                            Dim name = Encoding.Unicode.GetBytes("SqlServer")
                            w.Write(CByte(&HAD)) : w.Write(CShort(10 + name.Length))
                            w.Write(New Byte() {1, &H74, 0, 0, 4, name.Length \ 2}) : w.Write(name) : w.Write(New Byte() {16, 0, 0, 0})
                            w.Write(New Byte() {&HE3, 8, 0, 7, 5}) : w.Write(Collation) : w.Write(CByte(0))
                            Done(w, 0, 0, 0)
                        Case &H1 ' SQL batch
                            r.ReadBytes(r.ReadInt32() - 4)
                            ' The text goes to SQLite unchanged, so syntax only T-SQL accepts
                            ' fails here as a SqliteException instead of running as on SQL Server.
                            Execute(db, Encoding.Unicode.GetString(r.ReadBytes(message.Length)), New Dictionary(Of String, String), w)
                        Case &H3 ' RPC: ALL_HEADERS, ProcID 10 (sp_executesql) and option flags; then the statement, the
                            ' declarations and the named parameters, each an NVARCHAR
                            r.ReadBytes(r.ReadInt32() - 4 + 6)
                            Dim values As New List(Of KeyValuePair(Of String, String))
                            While message.Position < message.Length
                                Dim name = Encoding.Unicode.GetString(r.ReadBytes(r.ReadByte() * 2))
                                r.ReadBytes(9)
                                Dim length = r.ReadUInt16()
                                values.Add(New KeyValuePair(Of String, String)(name, If(length = &HFFFF, Nothing, Encoding.Unicode.GetString(r.ReadBytes(length)))))
                            End While
                            ' The declarations string is skipped and every value is bound as text
                            ' or null, unlike SQL Server, which applies the declared parameter
                            ' types.
                            Execute(db, values(0).Value, values.Skip(2), w)
                    End Select
                    Send(stream, CType(w.BaseStream, MemoryStream).ToArray())
                Loop
            Catch ex As IOException
            End Try
        End Using
    End Sub

    Private Sub Execute(db As SqliteConnection, sql As String, parameters As IEnumerable(Of KeyValuePair(Of String, String)), w As BinaryWriter)
        Try
            Using cmd = db.CreateCommand()
                cmd.CommandText = sql
                For Each p In parameters
                    cmd.Parameters.AddWithValue(p.Key, If(p.Value, DBNull.Value))
                Next
                Using reader = cmd.ExecuteReader()
                    If reader.FieldCount = 0 Then
                        Done(w, &H10, 0, reader.RecordsAffected)
                        Return
                    End If
                    ' COLMETADATA: every column as a nullable NVARCHAR(4000)
                    w.Write(CByte(&H81)) : w.Write(CShort(reader.FieldCount))
                    For i = 0 To reader.FieldCount - 1
                        w.Write(New Byte() {0, 0, 0, 0, 1, 0, &HE7, &H40, &H1F}) : w.Write(Collation)
                        w.Write(CByte(reader.GetName(i).Length)) : w.Write(Encoding.Unicode.GetBytes(reader.GetName(i)))
                    Next
                    Dim count = 0
                    While reader.Read()
                        w.Write(CByte(&HD1))
                        For i = 0 To reader.FieldCount - 1
                            If reader.IsDBNull(i) Then
                                w.Write(UShort.MaxValue)
                            Else
                                ' Values arrive as invariant-culture strings, whereas SQL Server
                                ' sends each column in its own type, such as int or datetime.
                                Dim value = Encoding.Unicode.GetBytes(Convert.ToString(reader.GetValue(i), Globalization.CultureInfo.InvariantCulture))
                                w.Write(CUShort(value.Length)) : w.Write(value)
                            End If
                        Next
                        count += 1
                    End While
                    Done(w, &H10, &HC1, count)
                End Using
            End Using
        Catch ex As SqliteException
            Dim text = Encoding.Unicode.GetBytes(ex.Message)
            w.Write(CByte(&HAA)) : w.Write(CShort(14 + text.Length))
            ' Every failure gets number 50000 and severity 16, where SQL Server gives each error
            ' its own number, such as 2601 for a duplicate key in a unique index.
            w.Write(50000) : w.Write(New Byte() {1, 16}) : w.Write(CShort(text.Length \ 2)) : w.Write(text)
            w.Write(New Byte() {0, 0}) : w.Write(0)
            Done(w, 2, 0, 0)
        End Try
    End Sub

    Private Sub Done(w As BinaryWriter, status As Short, command As Short, count As Long)
        w.Write(CByte(&HFD)) : w.Write(status) : w.Write(command) : w.Write(count)
    End Sub

    ' Replies go out as TABULAR RESULT packets of at most 4096 bytes, the last one with status EOM.
    Private Sub Send(stream As Stream, reply As Byte())
        Dim offset = 0
        Do
            Dim size = Math.Min(4088, reply.Length - offset)
            stream.Write(New Byte() {4, If(offset + size = reply.Length, 1, 0), (size + 8) >> 8, (size + 8) And &HFF, 0, 0, 1, 0})
            stream.Write(reply, offset, size)
            offset += size
        Loop Until offset = reply.Length
    End Sub
End Module
