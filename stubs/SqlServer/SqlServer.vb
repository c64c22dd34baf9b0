' Stand-in for SQL Server, for trying and testing PelvaLix (SQL Server can't be had here).
' It listens on loopback at port 1433 (or the port given as an argument), speaks the part of TDS
' that System.Data.SqlClient under Mono uses, takes any login and hands each query to SQLite, in an
' in-memory database into which it first runs the .sql scripts named on its command line.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports Mono.Data.Sqlite

''' <summary>
''' Runs each query from a TDS client against one in-memory SQLite database, after first running
''' every script file named as an argument; a numeric argument sets the listening port instead. Each
''' accepted connection gets its own thread, which joins packets into one message and answers a
''' prelogin, a login or an SQL batch with a single reply packet. The lock on the shared connection
''' makes queries from different connections run one at a time.
''' </summary>
Module SqlServer

    Private database As New SqliteConnection("Data Source=:memory:")

    Sub Main(args As String())
        Dim port As Integer = 1433
        database.Open()
        For Each arg As String In args
            If IsNumeric(arg) Then
                port = CInt(arg)
            Else
                Using script As New SqliteCommand(File.ReadAllText(arg), database)
                    script.ExecuteNonQuery()
                End Using
            End If
        Next
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("SQL Server stand-in listening on port " & port)
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            Call New Threading.Thread(Sub() Serve(client.GetStream())).Start()
        Loop
    End Sub

    Private Sub Serve(stream As NetworkStream)
        Try
            Do
                Dim message As New MemoryStream
                Dim header(7) As Byte
                Do
                    Receive(stream, header)
                    Dim body(header(2) * 256 + header(3) - 9) As Byte
                    Receive(stream, body)
                    message.Write(body, 0, body.Length)
                Loop Until (header(1) And 1) = 1
                Dim reply As New BinaryWriter(New MemoryStream)
                Select Case header(0)
                    Case &H12 'PRELOGIN: VERSION and ENCRYPTION (not supported)
                        reply.Write(New Byte() {0, 0, 11, 0, 6, 1, 0, 17, 0, 1, &HFF, 10, 0, 0, 0, 0, 0, 2})
                    Case &H10 'LOGIN7: any login is taken
                        Dim program As String = "PelvaLix stand-in"
                        reply.Write(CByte(&HAD))
                        reply.Write(CShort(10 + 2 * program.Length))
                        reply.Write(New Byte() {1, &H74, 0, 0, 4})
                        WriteText(reply, program, 1)
                        reply.Write(New Byte() {1, 0, 0, 0})
                        WriteDone(reply, 0, 0)
                    Case &H1 'SQL batch: ALL_HEADERS, then the query
                        Dim data As Byte() = message.ToArray()
                        Dim headers As Integer = BitConverter.ToInt32(data, 0)
                        reply = Execute(Encoding.Unicode.GetString(data, headers, data.Length - headers))
                End Select
                Dim tokens As Byte() = CType(reply.BaseStream, MemoryStream).ToArray()
                Dim length As Integer = tokens.Length + 8
                stream.Write(New Byte() {4, 1, CByte(length \ 256), CByte(length Mod 256), 0, 0, 1, 0}, 0, 8)
                stream.Write(tokens, 0, tokens.Length)
            Loop
        Catch ex As IOException
        End Try
    End Sub

    Private Function Execute(query As String) As BinaryWriter
        Dim reply As New BinaryWriter(New MemoryStream)
        Try
            SyncLock database
                Using command As New SqliteCommand(query, database), reader As SqliteDataReader = command.ExecuteReader()
                    reply.Write(CByte(&H81))
                    reply.Write(CShort(reader.FieldCount))
                    For i As Integer = 0 To reader.FieldCount - 1
                        reply.Write(0) 'user type
                        reply.Write(CShort(1)) 'flags: nullable
                        ' Every column is described as NVARCHAR of up to 4000 characters, and each
                        ' value is sent as its text, whatever the SQLite type. SQL Server instead
                        ' describes each column with its real type.
                        reply.Write(CByte(&HE7)) 'NVARCHAR
                        reply.Write(CShort(8000))
                        reply.Write(New Byte() {9, 4, &HD0, 0, &H34}) 'collation: Latin1_General, CI_AS
                        WriteText(reply, reader.GetName(i), 1)
                    Next
                    Dim rows As Integer = 0
                    While reader.Read()
                        reply.Write(CByte(&HD1))
                        For i As Integer = 0 To reader.FieldCount - 1
                            If reader.IsDBNull(i) Then
                                reply.Write(UShort.MaxValue)
                            Else
                                Dim value As Byte() = Encoding.Unicode.GetBytes(Convert.ToString(reader.GetValue(i)))
                                reply.Write(CShort(value.Length))
                                reply.Write(value)
                            End If
                        Next
                        rows += 1
                    End While
                    WriteDone(reply, &H10, rows)
                End Using
            End SyncLock
        Catch ex As SqliteException
            Dim server As String = Environment.MachineName
            reply = New BinaryWriter(New MemoryStream)
            reply.Write(CByte(&HAA))
            reply.Write(CShort(14 + 2 * ex.Message.Length + 2 * server.Length))
            ' Every failed query is reported as error 50000 with class 16. SQL Server sends the
            ' number and severity that belong to the error.
            reply.Write(50000) 'number
            reply.Write(New Byte() {1, 16}) 'state, class: user error
            WriteText(reply, ex.Message, 2)
            WriteText(reply, server, 1)
            WriteText(reply, "", 1) 'procedure
            reply.Write(1) 'line
            WriteDone(reply, 2, 0)
        End Try
        Return reply
    End Function

    Private Sub WriteText(writer As BinaryWriter, text As String, lengthBytes As Integer)
        If lengthBytes = 1 Then writer.Write(CByte(text.Length)) Else writer.Write(CShort(text.Length))
        writer.Write(Encoding.Unicode.GetBytes(text))
    End Sub

    Private Sub WriteDone(writer As BinaryWriter, status As Short, rows As Long)
        writer.Write(CByte(&HFD))
        writer.Write(status)
        writer.Write(CShort(0)) 'current command
        writer.Write(rows)
    End Sub

    Private Sub Receive(stream As NetworkStream, buffer As Byte())
        Dim done As Integer = 0
        While done < buffer.Length
            Dim count As Integer = stream.Read(buffer, done, buffer.Length - done)
            If count = 0 Then Throw New EndOfStreamException()
            done += count
        End While
    End Sub

End Module
