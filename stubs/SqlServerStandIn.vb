' SQL Server stand-in for TipNote: not SQL Server, a small TDS 7.4 server (MS-TDS) on 127.0.0.1
' that hands every statement to SQLite (Mono.Data.Sqlite), so TipNote's SqlClient runs its own SQL
' for real. Only what TipNote's calls need: PRELOGIN without encryption, LOGIN7 against one user,
' SQL batches, RPC sp_executesql, begin/commit/rollback and attention.
' Usage: SqlServerStandIn.exe PORT DBFILE USER PASSWORD [SCHEMA.sql]
' The schema is applied when DBFILE does not exist yet.
Imports System.Net
Imports System.Net.Sockets
Imports Mono.Data.Sqlite

Module SqlServerStandIn
    Public m_strDbFile As String
    Public m_strUser As String
    Public m_strPassword As String

    Sub Main(args As String())
        m_strDbFile = args(1)
        m_strUser = args(2)
        m_strPassword = args(3)

        If args.Length > 4 AndAlso Not File.Exists(m_strDbFile) Then
            Using conn As New SqliteConnection("Data Source=" & m_strDbFile)
                conn.Open()
                Dim command As New SqliteCommand(File.ReadAllText(args(4)), conn)
                command.ExecuteNonQuery()
            End Using
        End If

        Dim listener As New TcpListener(IPAddress.Loopback, CInt(args(0)))
        listener.Start()
        Console.WriteLine("SQL Server stand-in on 127.0.0.1:" & args(0) & ", database " & m_strDbFile)
        Do
            Dim session As New TdsSession(listener.AcceptTcpClient().GetStream())
            Dim thread As New Threading.Thread(AddressOf session.Run)
            thread.IsBackground = True
            thread.Start()
        Loop
    End Sub
End Module

Public Class TdsSession
    Private Shared ReadOnly COLLATION As Byte() = {&H9, &H4, &HD0, &H0, &H34}
    Private m_stream As Stream
    Private m_out As New MemoryStream
    Private m_w As New BinaryWriter(m_out)
    Private m_nPacketSize As Integer = 4096
    Private m_sqlConn As SqliteConnection
    Private m_sqlTran As SqliteTransaction
    Private m_nTranId As Long

    Public Sub New(stream As Stream)
        m_stream = stream
    End Sub

    Public Sub Run()
        Dim nType As Integer
        Dim data As Byte()
        Try
            Do
                data = ReadMessage(nType)
                If data Is Nothing Then Exit Do
                Select Case nType
                    Case &H12 : PreLogin()
                    Case &H10 : Login(data)
                    ' The batch text goes to SQLite unchanged, so it must be SQL that SQLite
                    ' accepts; SQL Server parses T-SQL, and T-SQL-only syntax such as TOP or
                    ' GETDATE() fails here.
                    Case &H1 : Execute(Encoding.Unicode.GetString(data, BitConverter.ToInt32(data, 0), data.Length - BitConverter.ToInt32(data, 0)), New List(Of SqliteParameter), False)
                    Case &H3 : Rpc(data)
                    Case &HE : Transaction(data)
                    ' Attention is only acknowledged. Each request here runs to its end before the
                    ' next read, so nothing is cancelled, whereas SQL Server stops the running
                    ' batch.
                    Case &H6 : WriteDone(&HFD, &H20, 0, 0)
                End Select
                Flush()
            Loop
        Catch ex As IOException
        Finally
            m_stream.Close()
            If Not m_sqlConn Is Nothing Then m_sqlConn.Close()
        End Try
    End Sub

    ''' <summary>Reads packets up to the one with the end-of-message status and joins their data.</summary>
    Private Function ReadMessage(ByRef nType As Integer) As Byte()
        Dim ms As New MemoryStream
        Dim header(7) As Byte
        Do
            If Not ReadFull(header) Then Return Nothing
            nType = header(0)
            Dim body(header(2) * 256 + header(3) - 9) As Byte
            If Not ReadFull(body) Then Return Nothing
            ms.Write(body, 0, body.Length)
            If (header(1) And 1) = 1 Then Return ms.ToArray()
        Loop
    End Function

    Private Function ReadFull(buffer As Byte()) As Boolean
        Dim nRead As Integer = 0
        Dim n As Integer
        Do While nRead < buffer.Length
            n = m_stream.Read(buffer, nRead, buffer.Length - nRead)
            If n <= 0 Then Return False
            nRead += n
        Loop
        Return True
    End Function

    ''' <summary>Sends what was written as tabular-result packets of the negotiated size.</summary>
    Private Sub Flush()
        Dim data As Byte() = m_out.ToArray()
        Dim nPos As Integer = 0
        Dim nId As Integer = 1
        Dim nLen As Integer
        m_out.SetLength(0)
        Do
            nLen = Math.Min(data.Length - nPos, m_nPacketSize - 8)
            Dim bLast As Boolean = (nPos + nLen = data.Length)
            m_stream.Write(New Byte() {4, If(bLast, 1, 0), (nLen + 8) >> 8, (nLen + 8) And &HFF, 0, 0, nId And &HFF, 0}, 0, 8)
            m_stream.Write(data, nPos, nLen)
            nPos += nLen
            nId += 1
        Loop Until nPos >= data.Length
    End Sub

    ''' <summary>
    ''' Encryption is always reported as not supported, whatever the client asks. SQL Server can
    ''' offer or require TLS, so a client that insists on encryption cannot connect here.
    ''' </summary>
    Private Sub PreLogin()
        ' VERSION, ENCRYPTION (NOT_SUP), INSTOPT, THREADID, MARS
        Dim options As Byte()() = {New Byte() {14, 0, 0, 0, 0, 0}, New Byte() {2}, New Byte() {0}, New Byte() {0, 0, 0, 0}, New Byte() {0}}
        Dim nOffset As Integer = options.Length * 5 + 1
        For i As Integer = 0 To options.Length - 1
            m_w.Write(New Byte() {i, nOffset >> 8, nOffset And &HFF, 0, options(i).Length})
            nOffset += options(i).Length
        Next
        m_w.Write(CByte(&HFF))
        For Each opt As Byte() In options
            m_w.Write(opt)
        Next
    End Sub

    Private Function LoginField(data As Byte(), nAt As Integer) As Byte()
        Dim field(BitConverter.ToUInt16(data, nAt + 2) * 2 - 1) As Byte
        Array.Copy(data, BitConverter.ToUInt16(data, nAt), field, 0, field.Length)
        Return field
    End Function

    Private Sub Login(data As Byte())
        Dim strUser As String = Encoding.Unicode.GetString(LoginField(data, 40))
        Dim password As Byte() = LoginField(data, 44)
        ' The requested database name is echoed back as current without any check; SQL Server
        ' refuses the login when that database does not exist or may not be opened.
        Dim strDatabase As String = Encoding.Unicode.GetString(LoginField(data, 68))

        ' LOGIN7 sends each password byte with its nibbles swapped and XORed with A5.
        For i As Integer = 0 To password.Length - 1
            password(i) = password(i) Xor &HA5
            password(i) = (password(i) << 4) Or (password(i) >> 4)
        Next
        ' Only the one user and password given on the command line are accepted; there are no
        ' other logins and no Windows authentication.
        If strUser <> m_strUser Or Encoding.Unicode.GetString(password) <> m_strPassword Then
            WriteError(18456, 14, "Login failed for user '" & strUser & "'.")
            WriteDone(&HFD, 2, 0, 0)
            Return
        End If

        m_nPacketSize = BitConverter.ToInt32(data, 8)
        m_sqlConn = New SqliteConnection("Data Source=" & m_strDbFile & ";Default Timeout=10")
        m_sqlConn.Open()

        WriteEnvChange(1, Encoding.Unicode.GetBytes(strDatabase), Encoding.Unicode.GetBytes("master"), 2)
        WriteEnvChange(7, COLLATION, New Byte() {}, 1)
        WriteEnvChange(4, Encoding.Unicode.GetBytes(CStr(m_nPacketSize)), Encoding.Unicode.GetBytes("4096"), 2)
        Dim name As Byte() = Encoding.Unicode.GetBytes("SqlServerStandIn")
        m_w.Write(CByte(&HAD))
        m_w.Write(CShort(10 + name.Length))
        m_w.Write(New Byte() {1, &H74, 0, 0, 4, name.Length \ 2})
        m_w.Write(name)
        m_w.Write(New Byte() {14, 0, 0, 0})
        WriteDone(&HFD, 0, 0, 0)
    End Sub

    ''' <summary>RPC sp_executesql: @stmt, @params, then the named values.</summary>
    Private Sub Rpc(data As Byte())
        Dim r As New BinaryReader(New MemoryStream(data))
        Dim strSQL As String = Nothing
        Dim parameters As New List(Of SqliteParameter)
        Dim nIndex As Integer = 0

        r.ReadBytes(r.ReadInt32() - 4)
        Dim nNameLength As Integer = r.ReadUInt16()
        ' The procedure name or id is skipped, so every RPC runs as sp_executesql; SQL Server runs
        ' the procedure the request names.
        r.ReadBytes(If(nNameLength = &HFFFF, 2, nNameLength * 2))
        r.ReadUInt16()
        Do While r.BaseStream.Position < r.BaseStream.Length
            Dim strName As String = Encoding.Unicode.GetString(r.ReadBytes(r.ReadByte() * 2))
            r.ReadByte()
            Dim value As Object = ReadValue(r)
            ' The @params declaration list is dropped, so parameters keep the types they arrive
            ' with rather than the declared ones, unlike SQL Server.
            If nIndex = 0 Then
                strSQL = value
            ElseIf nIndex > 1 Then
                parameters.Add(New SqliteParameter(strName, value))
            End If
            nIndex += 1
        Loop
        Execute(strSQL, parameters, True)
    End Sub

    Private Function ReadValue(r As BinaryReader) As Object
        Dim nType As Integer = r.ReadByte()
        Dim value As Byte()

        Select Case nType
            Case &H26 ' INTN
                r.ReadByte()
                value = r.ReadBytes(r.ReadByte())
                Select Case value.Length
                    Case 0 : Return DBNull.Value
                    Case 1 : Return value(0)
                    Case 2 : Return BitConverter.ToInt16(value, 0)
                    Case 4 : Return BitConverter.ToInt32(value, 0)
                    Case Else : Return BitConverter.ToInt64(value, 0)
                End Select
            Case &HE7, &HEF, &HA5, &HAD ' NVARCHAR, NCHAR, VARBINARY, BINARY
                Dim nMax As Integer = r.ReadUInt16()
                If nType = &HE7 Or nType = &HEF Then r.ReadBytes(5)
                If nMax = &HFFFF Then
                    ' PLP: total length, then chunks up to a zero-length one
                    If r.ReadUInt64() = ULong.MaxValue Then Return DBNull.Value
                    Dim ms As New MemoryStream
                    Dim nChunk As Integer = r.ReadInt32()
                    Do While nChunk > 0
                        ms.Write(r.ReadBytes(nChunk), 0, nChunk)
                        nChunk = r.ReadInt32()
                    Loop
                    value = ms.ToArray()
                Else
                    Dim nLength As Integer = r.ReadUInt16()
                    If nLength = &HFFFF Then Return DBNull.Value
                    value = r.ReadBytes(nLength)
                End If
                If nType = &HE7 Or nType = &HEF Then Return Encoding.Unicode.GetString(value)
                Return value
            Case Else
                Throw New NotSupportedException("TDS type " & Hex(nType))
        End Select
    End Function

    Private Sub Transaction(data As Byte())
        Dim nRequest As Integer = BitConverter.ToUInt16(data, BitConverter.ToInt32(data, 0))

        Select Case nRequest
            Case 5 ' begin
                m_sqlTran = m_sqlConn.BeginTransaction()
                m_nTranId += 1
                WriteEnvChange(8, BitConverter.GetBytes(m_nTranId), New Byte() {}, 1)
            Case 7, 8 ' commit, rollback
                If nRequest = 7 Then m_sqlTran.Commit() Else m_sqlTran.Rollback()
                m_sqlTran = Nothing
                WriteEnvChange(nRequest + 2, New Byte() {}, BitConverter.GetBytes(m_nTranId), 1)
        End Select
        WriteDone(&HFD, 0, 0, 0)
    End Sub

    ''' <summary>
    ''' Runs one statement on SQLite. A result set goes out as COLMETADATA and ROWs; its column
    ''' types come from the first non-NULL value, else from the declared type.
    ''' </summary>
    Private Sub Execute(strSQL As String, parameters As List(Of SqliteParameter), bRpc As Boolean)
        Dim nStatus As Integer = &H10
        Dim nCmd As Integer = &HC1
        Dim nCount As Long = 0

        Try
            Dim command As New SqliteCommand(strSQL, m_sqlConn, m_sqlTran)
            command.Parameters.AddRange(parameters.ToArray())
            Using sqlDR As SqliteDataReader = command.ExecuteReader()
                If sqlDR.FieldCount = 0 Then
                    nCmd = &HC3
                    nCount = Math.Max(sqlDR.RecordsAffected, 0)
                Else
                    Dim rows As New List(Of Object())
                    Do While sqlDR.Read()
                        Dim row(sqlDR.FieldCount - 1) As Object
                        sqlDR.GetValues(row)
                        rows.Add(row)
                    Loop
                    nCount = rows.Count
                    WriteRows(sqlDR, rows)
                End If
            End Using
        Catch ex As Exception
            ' Every failure is reported as error 50000, class 16, with SQLite's own message; SQL
            ' Server sends the specific error number and severity, so SqlException.Number differs
            ' here.
            WriteError(50000, 16, ex.Message)
            nStatus = 2
        End Try

        If bRpc Then
            WriteDone(&HFF, nStatus Or 1, nCmd, nCount)
            WriteDone(&HFE, nStatus And 2, 0, 0)
        Else
            WriteDone(&HFD, nStatus, nCmd, nCount)
        End If
    End Sub

    Private Function ColumnKind(value As Object, strDeclared As String) As Char
        If TypeOf value Is Byte() Then Return "b"c
        If TypeOf value Is Double Or TypeOf value Is Single Or TypeOf value Is Decimal Then Return "f"c
        If TypeOf value Is String Then Return "s"c
        If Not IsDBNull(value) Then Return "i"c
        strDeclared = UCase(strDeclared)
        If strDeclared.Contains("CHAR") Or strDeclared.Contains("TEXT") Then Return "s"c
        If strDeclared.Contains("IMAGE") Or strDeclared.Contains("BINARY") Or strDeclared.Contains("BLOB") Then Return "b"c
        Return "i"c
    End Function

    Private Sub WriteRows(sqlDR As SqliteDataReader, rows As List(Of Object()))
        Dim kinds(sqlDR.FieldCount - 1) As Char

        m_w.Write(CByte(&H81))
        m_w.Write(CShort(kinds.Length))
        For i As Integer = 0 To kinds.Length - 1
            Dim first As Object = DBNull.Value
            For Each row As Object() In rows
                If Not IsDBNull(row(i)) Then first = row(i) : Exit For
            Next
            kinds(i) = ColumnKind(first, sqlDR.GetDataTypeName(i))
            m_w.Write(0)
            m_w.Write(CShort(1))
            Select Case kinds(i)
                ' Column types come from the values, not the schema. Any integer goes out as an
                ' 8-byte INTN and any text as nvarchar(max), so a reader gets Int64 where SQL
                ' Server would give Int32 for an int column.
                Case "i"c : m_w.Write(New Byte() {&H26, 8})
                Case "f"c : m_w.Write(New Byte() {&H6D, 8})
                Case "s"c : m_w.Write(New Byte() {&HE7, &HFF, &HFF}) : m_w.Write(COLLATION)
                Case "b"c : m_w.Write(New Byte() {&HA5, &HFF, &HFF})
            End Select
            WriteBVar(Encoding.Unicode.GetBytes(sqlDR.GetName(i)), 2)
        Next

        For Each row As Object() In rows
            m_w.Write(CByte(&HD1))
            For i As Integer = 0 To kinds.Length - 1
                Dim value As Object = row(i)
                If kinds(i) = "i"c Or kinds(i) = "f"c Then
                    If IsDBNull(value) Then
                        m_w.Write(CByte(0))
                    Else
                        m_w.Write(CByte(8))
                        If kinds(i) = "i"c Then m_w.Write(CLng(value)) Else m_w.Write(CDbl(value))
                    End If
                ElseIf IsDBNull(value) Then
                    m_w.Write(ULong.MaxValue)
                Else
                    ' PLP: total length, one chunk, terminator
                    Dim data As Byte() = If(kinds(i) = "s"c, Encoding.Unicode.GetBytes(CStr(value)), value)
                    m_w.Write(CULng(data.Length))
                    If data.Length > 0 Then m_w.Write(data.Length) : m_w.Write(data)
                    m_w.Write(0)
                End If
            Next
        Next
    End Sub

    Private Sub WriteBVar(data As Byte(), nUnit As Integer)
        m_w.Write(CByte(data.Length \ nUnit))
        m_w.Write(data)
    End Sub

    Private Sub WriteEnvChange(nType As Integer, newValue As Byte(), oldValue As Byte(), nUnit As Integer)
        m_w.Write(CByte(&HE3))
        m_w.Write(CShort(3 + newValue.Length + oldValue.Length))
        m_w.Write(CByte(nType))
        WriteBVar(newValue, nUnit)
        WriteBVar(oldValue, nUnit)
    End Sub

    Private Sub WriteError(nNumber As Integer, nClass As Integer, strMessage As String)
        Dim message As Byte() = Encoding.Unicode.GetBytes(strMessage)
        Dim server As Byte() = Encoding.Unicode.GetBytes("SqlServerStandIn")
        m_w.Write(CByte(&HAA))
        m_w.Write(CShort(14 + message.Length + server.Length))
        m_w.Write(nNumber)
        m_w.Write(New Byte() {1, nClass})
        m_w.Write(CShort(message.Length \ 2))
        m_w.Write(message)
        WriteBVar(server, 2)
        m_w.Write(CByte(0))
        m_w.Write(1)
    End Sub

    Private Sub WriteDone(nToken As Integer, nStatus As Integer, nCmd As Integer, nCount As Long)
        m_w.Write(CByte(nToken))
        m_w.Write(CShort(nStatus))
        m_w.Write(CShort(nCmd))
        m_w.Write(nCount)
    End Sub
End Class
