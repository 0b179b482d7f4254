' Stand-in for Microsoft SQL Server, which can't be had here. It speaks the part of TDS 7.4 that
' System.Data.SqlClient uses: PRELOGIN (no encryption), LOGIN7 (any login is accepted) and SQL
' batches, which it runs on an SQLite database file through Mono.Data.Sqlite. Result columns come
' back as NVARCHAR; an SQLite error comes back as a TDS error.
' Usage: SqlServer.exe <port> <database file> [script.sql ...]; the scripts run when the file is
' created. It listens on 127.0.0.1 only.
Imports System.Globalization
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports Mono.Data.Sqlite

''' <summary>
''' In this stub every connection gets the same fixed answers. LOGIN7 reports a packet size of 4096
''' whatever size the client asked for, and Send splits replies to fit it; SQL Server grants the
''' requested size within its own limits. Every SQLite failure goes back as error number 50000,
''' state 1, class 16, whereas SQL Server sends the number and severity of the error that actually
''' occurred.
''' </summary>
Module SqlServer
    Private connectionString As String

    Sub Main(ByVal args As String())
        Dim create = Not File.Exists(args(1))
        connectionString = "Data Source=" & args(1)
        If create Then
            Using conn = New SqliteConnection(connectionString)
                conn.Open()
                For Each script In args.Skip(2)
                    Using cmd = New SqliteCommand(File.ReadAllText(script), conn)
                        cmd.ExecuteNonQuery()
                    End Using
                Next
            End Using
        End If
        Dim listener = New TcpListener(IPAddress.Loopback, CInt(args(0)))
        listener.Start()
        Console.WriteLine("SqlServer listening on 127.0.0.1:" & args(0))
        Do
            Dim client = listener.AcceptTcpClient()
            Call New Thread(Sub() Serve(client)) With {.IsBackground = True}.Start()
        Loop
    End Sub

    Private Sub Serve(ByVal client As TcpClient)
        Try
            Using stream = client.GetStream(), conn = New SqliteConnection(connectionString)
                conn.Open()
                Do
                    Dim type As Byte
                    Dim message = ReadMessage(stream, type)
                    If message Is Nothing Then Exit Do
                    Dim reply = New BinaryWriter(New MemoryStream(), Encoding.Unicode)
                    Select Case type
                        Case &H12 ' PRELOGIN: VERSION and ENCRYPTION options; encryption not supported
                            reply.Write(New Byte() {0, 0, 11, 0, 6, 1, 0, 17, 0, 1, &HFF, 11, 0, 0, 0, 0, 0, 2})
                        Case &H10 ' LOGIN7
                            Dim name = "SqlServer stand-in"
                            reply.Write(CByte(&HAD))
                            reply.Write(CShort(10 + 2 * name.Length))
                            reply.Write(New Byte() {1, &H74, 0, 0, 4})
                            BVarChar(reply, name)
                            reply.Write(New Byte() {1, 0, 0, 0})
                            reply.Write(CByte(&HE3))
                            reply.Write(CShort(19))
                            reply.Write(CByte(4))
                            BVarChar(reply, "4096")
                            BVarChar(reply, "4096")
                            Done(reply, 0, 0)
                        Case &H1 ' SQL batch: ALL_HEADERS, then the text
                            Dim skip = BitConverter.ToInt32(message, 0)
                            RunBatch(conn, Encoding.Unicode.GetString(message, skip, message.Length - skip), reply)
                        Case Else ' attention: acknowledged
                            Done(reply, &H20, 0)
                    End Select
                    Send(stream, CType(reply.BaseStream, MemoryStream).ToArray())
                Loop
            End Using
        Catch ex As IOException
        End Try
    End Sub

    ' Joins the packets of one message; Nothing when the client has gone.
    Private Function ReadMessage(ByVal stream As Stream, ByRef type As Byte) As Byte()
        Dim message = New MemoryStream()
        Dim header(7) As Byte
        Do
            If Not ReadFull(stream, header) Then Return Nothing
            type = header(0)
            Dim body(header(2) * 256 + header(3) - 9) As Byte
            If Not ReadFull(stream, body) Then Return Nothing
            message.Write(body, 0, body.Length)
        Loop Until (header(1) And 1) = 1
        Return message.ToArray()
    End Function

    Private Function ReadFull(ByVal stream As Stream, ByVal buffer As Byte()) As Boolean
        Dim count = 0
        While count < buffer.Length
            Dim n = stream.Read(buffer, count, buffer.Length - count)
            If n = 0 Then Return False
            count += n
        End While
        Return True
    End Function

    ' Tabular result packets of at most 4096 bytes, the last marked end of message.
    Private Sub Send(ByVal stream As Stream, ByVal data As Byte())
        Dim offset = 0
        Dim id = 1
        Do
            Dim size = Math.Min(4088, data.Length - offset)
            Dim last = offset + size = data.Length
            stream.Write(New Byte() {4, CByte(If(last, 1, 0)), CByte((size + 8) >> 8), CByte((size + 8) And 255), 0, 0, CByte(id And 255), 0}, 0, 8)
            stream.Write(data, offset, size)
            offset += size
            id += 1
            If last Then Exit Do
        Loop
    End Sub

    Private Sub RunBatch(ByVal conn As SqliteConnection, ByVal sql As String, ByVal reply As BinaryWriter)
        Try
            Using cmd = New SqliteCommand(sql, conn), reader = cmd.ExecuteReader()
                Dim sets = 0
                Do
                    If reader.FieldCount > 0 Then
                        reply.Write(CByte(&H81)) ' COLMETADATA: nullable NVARCHAR(4000) columns
                        reply.Write(CShort(reader.FieldCount))
                        For i = 0 To reader.FieldCount - 1
                            reply.Write(New Byte() {0, 0, 0, 0, 1, 0, &HE7, &H40, &H1F, 9, 4, &HD0, 0, &H34})
                            BVarChar(reply, reader.GetName(i))
                        Next
                        Dim rows = 0
                        While reader.Read()
                            reply.Write(CByte(&HD1))
                            For i = 0 To reader.FieldCount - 1
                                If reader.IsDBNull(i) Then
                                    reply.Write(&HFFFFUS)
                                Else
                                    Dim value = Convert.ToString(reader.GetValue(i), CultureInfo.InvariantCulture)
                                    reply.Write(CUShort(2 * value.Length))
                                    reply.Write(value.ToCharArray())
                                End If
                            Next
                            rows += 1
                        End While
                        Done(reply, &H11, rows)
                        sets += 1
                    End If
                Loop While reader.NextResult()
                Done(reply, If(sets = 0, &H10, 0), If(sets = 0, reader.RecordsAffected, 0))
            End Using
        Catch ex As SqliteException
            Dim server = "SqlServer"
            reply.Write(CByte(&HAA)) ' ERROR, class 16
            reply.Write(CShort(14 + 2 * ex.Message.Length + 2 * server.Length))
            reply.Write(50000)
            reply.Write(New Byte() {1, 16})
            reply.Write(CShort(ex.Message.Length))
            reply.Write(ex.Message.ToCharArray())
            BVarChar(reply, server)
            reply.Write(CByte(0))
            reply.Write(1)
            Done(reply, 2, 0)
        End Try
    End Sub

    Private Sub BVarChar(ByVal w As BinaryWriter, ByVal text As String)
        w.Write(CByte(text.Length))
        w.Write(text.ToCharArray())
    End Sub

    Private Sub Done(ByVal w As BinaryWriter, ByVal status As Integer, ByVal rows As Long)
        w.Write(CByte(&HFD))
        w.Write(CShort(status))
        w.Write(CShort(0))
        w.Write(rows)
    End Sub
End Module
