' Stand-in for SQL Server, which can't be had here: a small TDS server for System.Data.SqlClient
' that carries out the three stored procedures of ServiceCardScraping.sql for real. Each table is
' a tab-separated file (a header line, then a row a line) in the folder it is given.
' Usage: mono SqlServerStandIn.exe [port (1433)] [folder (the working folder)]
Module Program

    ''' <summary>
    ''' Each answer goes out as one TDS packet of whatever length, with no splitting at the
    ''' negotiated packet size as SQL Server does for long results.
    ''' </summary>
    Private ReadOnly Tables As New Dictionary(Of String, String()) From {
        {"ParentFileDetail", {"parent_folder", "file_name", "file_path", "file_pagecount"}},
        {"SplitFileDetail", {"parent_file", "split_file", "split_filename", "file_pagecount"}}}
    Private Folder As String
    Private ReadOnly TableLock As New Object

    Sub Main(ByVal args As String())
        Dim port As Integer = If(args.Length > 0, CInt(args(0)), 1433)
        Folder = Path.GetFullPath(If(args.Length > 1, args(1), "."))
        Directory.CreateDirectory(Folder)
        For Each table In Tables
            Dim file = Path.Combine(Folder, table.Key & ".tsv")
            If Not IO.File.Exists(file) Then IO.File.WriteAllText(file, String.Join(vbTab, table.Value) & vbLf)
        Next
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("SQL Server stand-in on 127.0.0.1:" & port & ", tables in " & Folder)
        Do
            Dim client = listener.AcceptTcpClient()
            Dim session As New Thread(Sub() Serve(client))
            session.IsBackground = True
            session.Start()
        Loop
    End Sub

    Private Sub Serve(ByVal client As TcpClient)
        Using client
            Dim stream = client.GetStream()
            Try
                Do
                    Dim type As Byte
                    Dim message = ReadMessage(stream, type)
                    Select Case type
                        Case &H12 : Send(stream, PreloginAnswer())
                        ' Every login is acknowledged whatever user name and password it carries,
                        ' unlike SQL Server, which checks them.
                        Case &H10 : Send(stream, LoginAnswer())
                        Case &H3 : Send(stream, Rpc(message))
                        Case Else : Send(stream, Done(&HFD))
                    End Select
                Loop
            Catch ex As EndOfStreamException
            Catch ex As IOException
            End Try
        End Using
    End Sub

    ''' <summary>Reads the packets of one message and returns their joined data.</summary>
    Private Function ReadMessage(ByVal stream As Stream, ByRef type As Byte) As Byte()
        Dim data As New MemoryStream()
        Dim header As Byte()
        Do
            header = ReadExactly(stream, 8)
            type = header(0)
            Dim length = header(2) * 256 + header(3)
            data.Write(ReadExactly(stream, length - 8), 0, length - 8)
        Loop Until (header(1) And 1) = 1
        Return data.ToArray()
    End Function

    Private Function ReadExactly(ByVal stream As Stream, ByVal count As Integer) As Byte()
        Dim buffer(count - 1) As Byte
        Dim done = 0
        While done < count
            Dim n = stream.Read(buffer, done, count - done)
            If n = 0 Then Throw New EndOfStreamException()
            done += n
        End While
        Return buffer
    End Function

    ''' <summary>Sends data as one tabular-result packet (type 0x04).</summary>
    Private Sub Send(ByVal stream As Stream, ByVal data As Byte())
        Dim length = data.Length + 8
        Dim header As Byte() = {&H4, 1, CByte(length >> 8), CByte(length And &HFF), 0, 0, 1, 0}
        stream.Write(header, 0, 8)
        stream.Write(data, 0, data.Length)
        stream.Flush()
    End Sub

    ''' <summary>VERSION and ENCRYPTION 0x02 (not supported), so no TLS follows.</summary>
    Private Function PreloginAnswer() As Byte()
        Return {0, 0, 11, 0, 6, 1, 0, 17, 0, 1, &HFF, 15, 0, 7, &HD0, 0, 0, 2}
    End Function

    ''' <summary>LOGINACK, ENVCHANGE of the SQL collation, then DONE.</summary>
    Private Function LoginAnswer() As Byte()
        Dim name = Encoding.Unicode.GetBytes("SqlServerStandIn")
        Dim answer As New List(Of Byte) From {&HAD}
        answer.AddRange(BitConverter.GetBytes(CShort(10 + name.Length)))
        answer.AddRange({1, &H74, 0, 0, 4, CByte(name.Length \ 2)})
        answer.AddRange(name)
        answer.AddRange({15, 0, 7, &HD0})
        answer.AddRange({&HE3, 8, 0, 7, 5, 9, 4, &HD0, 0, &H34, 0})
        answer.AddRange(Done(&HFD))
        Return answer.ToArray()
    End Function

    Private Function Done(ByVal token As Byte) As Byte()
        Dim answer(12) As Byte
        answer(0) = token
        Return answer
    End Function

    ''' <summary>Reads a stored procedure call, carries it out, and answers its return status.</summary>
    Private Function Rpc(ByVal message As Byte()) As Byte()
        Dim at = BitConverter.ToInt32(message, 0)
        Dim nameLength = BitConverter.ToUInt16(message, at) * 2
        Dim procedure = Encoding.Unicode.GetString(message, at + 2, nameLength).Trim("["c, "]"c)
        at += 2 + nameLength + 2
        Dim values As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        While at < message.Length
            Dim paramName = Encoding.Unicode.GetString(message, at + 1, message(at) * 2)
            at += 1 + message(at) * 2 + 1
            Dim value As String = Nothing
            ' Only NVARCHAR and INTN parameters are read: a parameter of any other type ends the
            ' loop and it and all later parameters are dropped, where SQL Server accepts every
            ' parameter type.
            Select Case message(at)
                Case &HE7 ' NVARCHAR: max length, collation, length, UTF-16LE text
                    Dim length = BitConverter.ToUInt16(message, at + 8)
                    at += 10
                    If length <> &HFFFF Then
                        value = Encoding.Unicode.GetString(message, at, length)
                        at += length
                    End If
                Case &H26 ' INTN: max length, length, little-endian integer
                    Dim length = message(at + 2)
                    at += 3
                    If length > 0 Then
                        Dim number(7) As Byte
                        Array.Copy(message, at, number, 0, length)
                        value = BitConverter.ToInt64(number, 0).ToString()
                        at += length
                    End If
                Case Else
                    Exit While
            End Select
            values(paramName) = value
        End While
        Console.WriteLine(procedure & " " & String.Join(", ", values.Select(Function(v) v.Key & "=" & v.Value)))
        Execute(procedure, values)
        ' The return status is always 0 and no result sets are sent, whatever the procedure did,
        ' unlike SQL Server, which returns the procedure's own status and rows.
        Dim answer As New List(Of Byte) From {&H79, 0, 0, 0, 0}
        answer.AddRange(Done(&HFE))
        Return answer.ToArray()
    End Function

    Private Sub Execute(ByVal procedure As String, ByVal values As Dictionary(Of String, String))
        SyncLock TableLock
            ' A procedure name other than these three is only logged and still answered as a
            ' success, where SQL Server reports that it can't find the procedure.
            Select Case procedure
                Case "RemoveExstingParentFileDetail_Data"
                    Dim file = Path.Combine(Folder, "ParentFileDetail.tsv")
                    Dim lines = IO.File.ReadAllLines(file)
                    IO.File.WriteAllLines(file, lines.Take(1).Concat(lines.Skip(1).Where(
                        Function(line)
                            Dim row = line.Split(vbTab(0))
                            Return Not (row(0) = values("@parent_folder") AndAlso row(2).StartsWith(values("@file_path")))
                        End Function)))
                Case "AddParentFileDetail_Data"
                    AddRow("ParentFileDetail", values)
                Case "AddSplitFileDetail_Data"
                    AddRow("SplitFileDetail", values)
            End Select
        End SyncLock
    End Sub

    Private Sub AddRow(ByVal table As String, ByVal values As Dictionary(Of String, String))
        Dim row = Tables(table).Select(Function(column) If(values.ContainsKey("@" & column), values("@" & column), ""))
        IO.File.AppendAllText(Path.Combine(Folder, table & ".tsv"), String.Join(vbTab, row) & vbLf)
    End Sub

End Module
