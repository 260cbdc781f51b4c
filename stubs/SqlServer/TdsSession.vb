' Part of the SQL Server stand-in: one client connection, from PRELOGIN and LOGIN7 to SQL batches
' and RPC calls, each statement run on PostgreSQL and its results sent back as TDS tokens.
Imports System.Data
Imports System.Globalization
Imports System.Numerics
Imports System.Text.RegularExpressions
Imports Npgsql
Imports NpgsqlTypes

Public Class TdsSession
    Implements IDisposable

    Private ReadOnly Input As Stream
    Private ReadOnly Writer As TdsWriter
    Private Pg As NpgsqlConnection
    Private FmtOnly As Boolean
    Private NoBrowseTable As Boolean
    Private ReadOnly Notices As New List(Of String)
    Private Shared ReadOnly Collation As Byte() = {&H15, &H4, &HD0, &H0, &H0}
    Private Shared ReadOnly Invariant As CultureInfo = CultureInfo.InvariantCulture

    Public Sub New(stream As Stream)
        Input = stream
        Writer = New TdsWriter(stream)
    End Sub

    Public Sub Run()
        Do
            Dim type As Byte
            Dim data As Byte() = ReadMessage(type)
            Select Case type
                Case &H12 : PreLogin()
                Case &H10 : If Not Login(data) Then Return
                Case &H1 : SqlBatch(data)
                Case &H3 : Rpc(data)
                Case &H6
                    Writer.WriteDone(&HFD, TdsWriter.DONE_ATTN, 0)
                    Writer.Flush()
                ' In this stub a transaction manager request gets a bare DONE and does not begin,
                ' commit or roll back anything. SQL Server, unlike this stub, carries out the
                ' request and reports the transaction change through ENVCHANGE tokens.
                Case &HE
                    Writer.WriteDone(&HFD, TdsWriter.DONE_FINAL, 0)
                    Writer.Flush()
            End Select
        Loop
    End Sub

    Private Sub ReadFully(buffer As Byte(), count As Integer)
        Dim offset As Integer = 0
        While offset < count
            Dim n As Integer = Input.Read(buffer, offset, count - offset)
            If n <= 0 Then Throw New EndOfStreamException()
            offset += n
        End While
    End Sub

    ''' <summary>Reads the packets of one message up to the one marked end of message.</summary>
    Private Function ReadMessage(ByRef type As Byte) As Byte()
        Dim message As New MemoryStream
        Dim header(7) As Byte
        Do
            ReadFully(header, 8)
            type = header(0)
            Dim length As Integer = (CInt(header(2)) << 8) Or header(3)
            Dim payload(length - 9) As Byte
            ReadFully(payload, length - 8)
            message.Write(payload, 0, payload.Length)
            ' In this stub the reset-connection bit of the status byte is ignored, so FMTONLY,
            ' NO_BROWSETABLE and the open PostgreSQL session carry over into the next use. SQL
            ' Server, by contrast, resets the session's state when a request carries that bit.
            If (header(1) And 1) = 1 Then Return message.ToArray
        Loop
    End Function

    Private Sub PreLogin()
        Dim options As Byte()() = {New Byte() {13, 0, &HF, &HA1, 0, 0}, New Byte() {2}, New Byte() {0}, New Byte() {}, New Byte() {0}}
        Dim offset As Integer = options.Length * 5 + 1
        For i As Integer = 0 To options.Length - 1
            Writer.WriteBytes({CByte(i), CByte(offset >> 8), CByte(offset And &HFF), 0, CByte(options(i).Length)})
            offset += options(i).Length
        Next
        Writer.WriteByte(&HFF)
        For Each value As Byte() In options
            Writer.WriteBytes(value)
        Next
        Writer.Flush()
    End Sub

    Private Shared Function LoginString(data As Byte(), position As Integer) As String
        Dim offset As Integer = BitConverter.ToUInt16(data, position)
        Dim length As Integer = BitConverter.ToUInt16(data, position + 2)
        Return Encoding.Unicode.GetString(data, offset, length * 2)
    End Function

    Private Function Login(data As Byte()) As Boolean
        Dim user As String = LoginString(data, 40)
        Dim database As String = LoginString(data, 68)
        Dim passwordOffset As Integer = BitConverter.ToUInt16(data, 44)
        Dim password(BitConverter.ToUInt16(data, 46) * 2 - 1) As Byte
        For i As Integer = 0 To password.Length - 1
            ' LOGIN7 sends each password byte with its nibbles swapped and XORed with A5.
            Dim b As Integer = data(passwordOffset + i) Xor &HA5
            password(i) = CByte(((b << 4) And &HF0) Or (b >> 4))
        Next
        Dim packetSize As Integer = BitConverter.ToInt32(data, 8)
        If packetSize >= 512 AndAlso packetSize <= 32767 Then Writer.PacketSize = packetSize

        Try
            Dim builder As New NpgsqlConnectionStringBuilder With {.Host = PgHost, .Port = PgPort, .Username = user,
                .Password = Encoding.Unicode.GetString(password), .Database = If(database = "", user, database), .Pooling = False}
            Pg = New NpgsqlConnection(builder.ConnectionString)
            AddHandler Pg.Notice, Sub(sender, e) Notices.Add(e.Notice.MessageText)
            Pg.Open()
        Catch ex As Exception
            ' In this stub any failure to open the PostgreSQL connection, not only a wrong
            ' password, gives error 18456, and the exception's own message is appended to the
            ' text. SQL Server's text for that error carries no such detail.
            Writer.WriteMessage(&HAA, 18456, 14, "Login failed for user '" & user & "'. " & ex.Message)
            Writer.WriteDone(&HFD, TdsWriter.DONE_ERROR, 0)
            Writer.Flush()
            Return False
        End Try

        ' In this stub the old database is always reported as master, and an empty requested name
        ' is echoed as empty even though PostgreSQL then opens the user's database. SQL Server's
        ' ENVCHANGE, unlike this, names the database the session actually enters.
        Writer.WriteEnvChange(1, database, "master")
        Writer.WriteSizedToken(&HE3, Sub(w)
                                         w.WriteByte(7)
                                         w.WriteByte(CByte(Collation.Length))
                                         w.WriteBytes(Collation)
                                         w.WriteByte(0)
                                     End Sub)
        Writer.WriteSizedToken(&HAD, Sub(w)
                                         w.WriteByte(1)
                                         w.WriteBytes({data(7), data(6), data(5), data(4)})
                                         w.WriteBVarChar("Microsoft SQL Server")
                                         w.WriteBytes({13, 0, &HF, &HA1})
                                     End Sub)
        Writer.WriteEnvChange(4, Writer.PacketSize.ToString, "4096")
        Writer.WriteDone(&HFD, TdsWriter.DONE_FINAL, 0)
        Writer.Flush()
        Return True
    End Function

    Private Shared Function SkipAllHeaders(data As Byte()) As Integer
        Return BitConverter.ToInt32(data, 0)
    End Function

    Private Sub SqlBatch(data As Byte())
        Dim start As Integer = SkipAllHeaders(data)
        Execute(Encoding.Unicode.GetString(data, start, data.Length - start), New List(Of NpgsqlParameter), False)
    End Sub

    Private Sub Rpc(data As Byte())
        Dim reader As New BinaryReader(New MemoryStream(data))
        reader.BaseStream.Position = SkipAllHeaders(data)
        Dim nameLength As Integer = reader.ReadUInt16()
        Dim procName As String
        If nameLength = &HFFFF Then
            procName = If(reader.ReadUInt16() = 10, "sp_executesql", "")
        Else
            procName = Encoding.Unicode.GetString(reader.ReadBytes(nameLength * 2))
        End If
        reader.ReadUInt16()
        Dim parameters As New List(Of NpgsqlParameter)
        While reader.BaseStream.Position < data.Length
            Dim name As String = Encoding.Unicode.GetString(reader.ReadBytes(reader.ReadByte() * 2))
            ' In this stub the status flags of each parameter, including the output flag, are read
            ' and dropped, so no RETURNVALUE token ever comes back. SQL Server, unlike this stub,
            ' returns the values of output parameters.
            reader.ReadByte()
            parameters.Add(ReadParameter(reader, name))
        End While

        Dim sql As String
        If procName.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase) Then
            sql = Convert.ToString(parameters(0).Value)
            parameters = parameters.Skip(2).ToList
        Else
            sql = "exec " & procName & " " & String.Join(", ", parameters.Select(Function(p) "@" & p.ParameterName))
        End If
        Execute(sql, parameters, True)
    End Sub

    ''' <summary>
    ''' Reads one RPC parameter. Its value goes to PostgreSQL as untyped text (bytes as bytea), so
    ''' that the statement gives it its type, as SQL Server converts implicitly.
    ''' </summary>
    Private Shared Function ReadParameter(reader As BinaryReader, name As String) As NpgsqlParameter
        Dim value As Object = ReadValue(reader)
        Dim parameter As New NpgsqlParameter(name.TrimStart("@"c), NpgsqlDbType.Unknown)
        If TypeOf value Is Byte() Then parameter.NpgsqlDbType = NpgsqlDbType.Bytea
        parameter.Value = If(value, DBNull.Value)
        Return parameter
    End Function

    Private Shared Function ReadValue(reader As BinaryReader) As Object
        Dim type As Byte = reader.ReadByte()
        Select Case type
            Case &H30, &H32, &H34, &H38, &H7F, &H3B, &H3E, &H3D, &H3A, &H3C, &H7A
                Dim size As Integer = If(type = &H30 OrElse type = &H32, 1, If(type = &H34, 2, If(type = &H7F OrElse type = &H3E OrElse type = &H3D OrElse type = &H3C, 8, 4)))
                Return FixedValue(type, reader.ReadBytes(size))
            Case &H26, &H68, &H6D, &H6E, &H6F, &H24
                reader.ReadByte()
                Dim size As Integer = reader.ReadByte()
                If size = 0 Then Return Nothing
                Return FixedValue(type, reader.ReadBytes(size))
            Case &H6A, &H6C
                reader.ReadByte()
                reader.ReadByte()
                Dim scale As Integer = reader.ReadByte()
                Dim size As Integer = reader.ReadByte()
                If size = 0 Then Return Nothing
                Dim positive As Boolean = reader.ReadByte() = 1
                Dim magnitude As New BigInteger(reader.ReadBytes(size - 1).Concat({CByte(0)}).ToArray)
                Dim text As String = magnitude.ToString.PadLeft(scale + 1, "0"c)
                If scale > 0 Then text = text.Insert(text.Length - scale, ".")
                Return If(positive, "", "-") & text
            Case &H28
                Dim size As Integer = reader.ReadByte()
                If size = 0 Then Return Nothing
                Return DateValue(reader.ReadBytes(3), 0).ToString("yyyy-MM-dd", Invariant)
            Case &H29, &H2A, &H2B
                Dim scale As Integer = reader.ReadByte()
                Dim size As Integer = reader.ReadByte()
                If size = 0 Then Return Nothing
                Dim bytes As Byte() = reader.ReadBytes(size)
                Dim timeLength As Integer = If(scale <= 2, 3, If(scale <= 4, 4, 5))
                Dim time As Long = 0
                For i As Integer = timeLength - 1 To 0 Step -1
                    time = (time << 8) Or bytes(i)
                Next
                Dim ticks As Long = time * CLng(Math.Pow(10, 7 - scale))
                If type = &H29 Then Return New TimeSpan(ticks).ToString()
                Return DateValue(bytes.Skip(timeLength).Take(3).ToArray, ticks).ToString("yyyy-MM-dd HH:mm:ss.fffffff", Invariant)
            Case &HA5, &HA7, &HAD, &HAF, &HE7, &HEF
                Dim maxLength As Integer = reader.ReadUInt16()
                Dim codePage As Integer = 0
                If type = &HA7 OrElse type = &HAF OrElse type = &HE7 OrElse type = &HEF Then
                    Dim collationBytes As Byte() = reader.ReadBytes(5)
                    Dim lcid As Integer = BitConverter.ToInt32(collationBytes, 0) And &HFFFFF
                    codePage = If(type = &HE7 OrElse type = &HEF, 1200, CultureInfo.GetCultureInfo(lcid).TextInfo.ANSICodePage)
                End If
                Dim bytes As Byte()
                If maxLength = &HFFFF Then
                    bytes = ReadPlp(reader)
                Else
                    Dim size As Integer = reader.ReadUInt16()
                    bytes = If(size = &HFFFF, Nothing, reader.ReadBytes(size))
                End If
                If bytes Is Nothing OrElse codePage = 0 Then Return bytes
                Return Encoding.GetEncoding(codePage).GetString(bytes)
            Case &H23, &H63, &H22
                reader.ReadInt32()
                If type <> &H22 Then reader.ReadBytes(5)
                Dim size As Integer = reader.ReadInt32()
                If size = -1 Then Return Nothing
                Dim bytes As Byte() = reader.ReadBytes(size)
                If type = &H22 Then Return bytes
                Return If(type = &H63, Encoding.Unicode, Encoding.Latin1).GetString(bytes)
            Case Else
                Throw New NotSupportedException("TDS type 0x" & type.ToString("X2") & " is not supported by the stand-in")
        End Select
    End Function

    Private Shared Function ReadPlp(reader As BinaryReader) As Byte()
        If reader.ReadUInt64() = &HFFFFFFFFFFFFFFFFUL Then Return Nothing
        Dim result As New MemoryStream
        Do
            Dim chunk As Integer = reader.ReadInt32()
            If chunk = 0 Then Return result.ToArray
            result.Write(reader.ReadBytes(chunk), 0, chunk)
        Loop
    End Function

    Private Shared Function DateValue(bytes As Byte(), ticks As Long) As DateTime
        Dim days As Integer = bytes(0) Or (CInt(bytes(1)) << 8) Or (CInt(bytes(2)) << 16)
        Return New DateTime(1, 1, 1).AddDays(days).AddTicks(ticks)
    End Function

    Private Shared Function FixedValue(type As Byte, bytes As Byte()) As Object
        Select Case type
            Case &H24 : Return New Guid(bytes).ToString
            Case &H3B : Return BitConverter.ToSingle(bytes, 0).ToString("R", Invariant)
            Case &H3E : Return BitConverter.ToDouble(bytes, 0).ToString("R", Invariant)
            Case &H6D : Return If(bytes.Length = 4, BitConverter.ToSingle(bytes, 0).ToString("R", Invariant), BitConverter.ToDouble(bytes, 0).ToString("R", Invariant))
            Case &H3C, &H7A, &H6E
                Dim units As Long = If(bytes.Length = 4, BitConverter.ToInt32(bytes, 0), (CLng(BitConverter.ToInt32(bytes, 0)) << 32) Or BitConverter.ToUInt32(bytes, 4))
                Return (units / 10000D).ToString(Invariant)
            Case &H3D, &H3A, &H6F
                Dim value As DateTime
                If bytes.Length = 4 Then
                    value = New DateTime(1900, 1, 1).AddDays(BitConverter.ToUInt16(bytes, 0)).AddMinutes(BitConverter.ToUInt16(bytes, 2))
                Else
                    value = New DateTime(1900, 1, 1).AddDays(BitConverter.ToInt32(bytes, 0)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(bytes, 4) / 0.3))
                End If
                Return value.ToString("yyyy-MM-dd HH:mm:ss.fff", Invariant)
            Case Else
                Dim number As Long = 0
                For i As Integer = bytes.Length - 1 To 0 Step -1
                    number = (number << 8) Or bytes(i)
                Next
                If bytes.Length = 2 Then number = CShort(number And &HFFFF)
                If bytes.Length = 4 Then number = BitConverter.ToInt32(bytes, 0)
                Return number.ToString(Invariant)
        End Select
    End Function

    ''' <summary>
    ''' Runs each statement of the batch on PostgreSQL and sends its results; SET FMTONLY and SET
    ''' NO_BROWSETABLE switch to metadata only and key information. An error ends the batch.
    ''' </summary>
    Private Sub Execute(batch As String, parameters As List(Of NpgsqlParameter), isRpc As Boolean)
        If Environment.GetEnvironmentVariable("SQLSERVER_TRACE") = "1" Then
            Console.WriteLine(If(isRpc, "rpc: ", "batch: ") & batch & " -- " & String.Join(", ", parameters.Select(Function(p) p.ParameterName & "=" & Convert.ToString(p.Value))))
        End If
        Dim doneToken As Byte = If(isRpc, CByte(&HFF), CByte(&HFD))
        Dim failed As Boolean = False
        ' What an RPC sets with SET lasts only until it returns, as in SQL Server's procedures.
        Dim outerFmtOnly As Boolean = FmtOnly
        Dim outerNoBrowseTable As Boolean = NoBrowseTable
        For Each statement As String In SqlTranslator.SplitStatements(batch)
            Dim setOption As Match = Regex.Match(statement, "^set\s+(\w+)\s+(\w+)$", RegexOptions.IgnoreCase)
            If setOption.Success Then
                Dim isOn As Boolean = setOption.Groups(2).Value.Equals("on", StringComparison.OrdinalIgnoreCase)
                If setOption.Groups(1).Value.Equals("fmtonly", StringComparison.OrdinalIgnoreCase) Then FmtOnly = isOn
                If setOption.Groups(1).Value.Equals("no_browsetable", StringComparison.OrdinalIgnoreCase) Then NoBrowseTable = isOn
                Continue For
            End If
            ' In this stub every other SET statement, NOCOUNT included, is dropped without effect,
            ' so row counts are still sent. SQL Server applies each SET statement, and with
            ' NOCOUNT ON it leaves the count out of its DONE tokens.
            If statement.StartsWith("set ", StringComparison.OrdinalIgnoreCase) Then Continue For
            Try
                RunStatement(SqlTranslator.Translate(statement), parameters, doneToken)
            Catch ex As PostgresException
                SendNotices()
                ' In this stub every error, whether from PostgreSQL or from the client library, is
                ' reported as number 50000 with severity 16. SQL Server, unlike this stub, sends
                ' each error's own number and severity.
                Writer.WriteMessage(&HAA, 50000, 16, ex.MessageText)
                failed = True
            Catch ex As Exception When TypeOf ex Is NpgsqlException OrElse TypeOf ex Is InvalidOperationException OrElse TypeOf ex Is NotSupportedException OrElse TypeOf ex Is FormatException
                SendNotices()
                Writer.WriteMessage(&HAA, 50000, 16, ex.Message)
                failed = True
            End Try
            If failed Then Exit For
        Next
        Dim status As UShort = If(failed, TdsWriter.DONE_ERROR, TdsWriter.DONE_FINAL)
        If isRpc Then
            FmtOnly = outerFmtOnly
            NoBrowseTable = outerNoBrowseTable
            Writer.WriteByte(&H79)
            ' The return status is always 0 in this stub. SQL Server, unlike this stub, sends the
            ' value the procedure actually returned.
            Writer.WriteInt(0)
            Writer.WriteDone(&HFE, status, 0)
        Else
            Writer.WriteDone(&HFD, status, 0)
        End If
        Writer.Flush()
    End Sub

    Private Sub SendNotices()
        For Each notice As String In Notices
            Writer.WriteMessage(&HAB, 0, 0, notice)
        Next
        Notices.Clear()
    End Sub

    Private Sub RunStatement(sql As String, parameters As List(Of NpgsqlParameter), doneToken As Byte)
        Using command As New NpgsqlCommand(sql, Pg)
            For Each parameter As NpgsqlParameter In parameters
                If Regex.IsMatch(sql, "@" & Regex.Escape(parameter.ParameterName) & "\b", RegexOptions.IgnoreCase) Then
                    command.Parameters.Add(parameter.Clone())
                End If
            Next
            Dim behavior As CommandBehavior = CommandBehavior.Default
            If FmtOnly Then behavior = behavior Or CommandBehavior.SchemaOnly
            If NoBrowseTable Then behavior = behavior Or CommandBehavior.KeyInfo
            Using reader As NpgsqlDataReader = command.ExecuteReader(behavior)
                Do
                    If reader.FieldCount > 0 Then
                        ' Messages go first, as SQL Server sends them when they are raised: SqlClient
                        ' drops those that arrive while it closes a reader.
                        Dim result As New ResultWriter(Writer, reader, NoBrowseTable)
                        result.ReadRows()
                        SendNotices()
                        Dim rows As Long = result.Write()
                        Writer.WriteDone(doneToken, TdsWriter.DONE_MORE Or TdsWriter.DONE_COUNT, rows)
                    Else
                        SendNotices()
                        Dim affected As Integer = reader.RecordsAffected
                        Writer.WriteDone(doneToken, If(affected >= 0, TdsWriter.DONE_MORE Or TdsWriter.DONE_COUNT, TdsWriter.DONE_MORE), Math.Max(affected, 0))
                    End If
                Loop While reader.NextResult()
            End Using
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Pg IsNot Nothing Then Pg.Dispose()
    End Sub
End Class
