' Part of the SQL Server stand-in: one PostgreSQL result set as COLMETADATA (with TABNAME and
' COLINFO for key information) and ROW tokens, in the SQL Server types SqlClient reads.
Imports System.Collections.ObjectModel
Imports System.Numerics
Imports Npgsql
Imports Npgsql.Schema

Public Class ResultWriter
    Private Enum Kind
        Int
        Bit
        Float
        Dec
        Money
        DateTime
        Text
        Binary
        Guid
    End Enum

    Private ReadOnly Writer As TdsWriter
    Private ReadOnly Reader As NpgsqlDataReader
    Private ReadOnly KeyInfo As Boolean
    Private ReadOnly Columns As ReadOnlyCollection(Of NpgsqlDbColumn)
    Private ReadOnly Kinds As New List(Of Kind)
    Private ReadOnly Sizes As New List(Of Integer)
    Private ReadOnly Scales As New List(Of Integer)

    Public Sub New(writer As TdsWriter, reader As NpgsqlDataReader, keyInfo As Boolean)
        Me.Writer = writer
        Me.Reader = reader
        Me.KeyInfo = keyInfo
        Columns = reader.GetColumnSchema()
    End Sub

    Private ReadOnly Rows As New List(Of Object())

    ''' <summary>Reads the rows of the result set, before any of it is sent.</summary>
    Public Sub ReadRows()
        ' All rows are held in memory before anything is sent, whereas SQL Server streams rows as
        ' it produces them.
        While Reader.Read()
            Dim values(Reader.FieldCount - 1) As Object
            Reader.GetValues(values)
            Rows.Add(values)
        End While
    End Sub

    ''' <summary>Sends the result set read by ReadRows and returns its number of rows.</summary>
    Public Function Write() As Long
        For i As Integer = 0 To Columns.Count - 1
            Classify(i, Rows)
        Next
        WriteMetadata()
        For Each values As Object() In Rows
            Writer.WriteByte(&HD1)
            For i As Integer = 0 To values.Length - 1
                WriteValue(i, values(i))
            Next
        Next
        Return Rows.Count
    End Function

    Private Sub Classify(i As Integer, rows As List(Of Object()))
        Dim kind As Kind = Kind.Text
        Dim size As Integer = -1
        Dim scale As Integer = 0
        Select Case Reader.GetPostgresType(i).InternalName
            Case "int2" : kind = Kind.Int : size = 2
            Case "int4", "oid" : kind = Kind.Int : size = 4
            Case "int8" : kind = Kind.Int : size = 8
            Case "bool" : kind = Kind.Bit
            Case "float4" : kind = Kind.Float : size = 4
            Case "float8" : kind = Kind.Float : size = 8
            Case "money" : kind = Kind.Money
            ' date, timestamp and timestamptz all go out as datetime, so a date value arrives with
            ' midnight and times are rounded to 1/300 second. SQL Server sends date and datetime2
            ' columns as their own types.
            Case "date", "timestamp", "timestamptz" : kind = Kind.DateTime
            Case "bytea" : kind = Kind.Binary
            Case "uuid" : kind = Kind.Guid
            Case "numeric"
                kind = Kind.Dec
                If Columns(i).NumericScale.HasValue Then
                    scale = Columns(i).NumericScale.Value
                Else
                    For Each values As Object() In rows
                        If TypeOf values(i) Is Decimal Then scale = Math.Max(scale, (Decimal.GetBits(CDec(values(i)))(3) >> 16) And &HFF)
                    Next
                End If
            Case "varchar", "bpchar"
                If Columns(i).ColumnSize.HasValue AndAlso Columns(i).ColumnSize.Value <= 4000 Then size = Columns(i).ColumnSize.Value * 2
        End Select
        Kinds.Add(kind)
        Sizes.Add(size)
        Scales.Add(scale)
    End Sub

    Private Sub WriteMetadata()
        Dim tables As List(Of String) = Columns.Where(Function(c) Not String.IsNullOrEmpty(c.BaseTableName)).Select(Function(c) c.BaseTableName).Distinct.ToList
        Writer.WriteByte(&H81)
        Writer.WriteUShort(Columns.Count)
        For i As Integer = 0 To Columns.Count - 1
            Dim column As NpgsqlDbColumn = Columns(i)
            Writer.WriteInt(0)
            Dim flags As Integer = If(column.AllowDBNull = False, 0, 1)
            ' SqlClient reads a column as updatable from bit 3 alone.
            If column.IsAutoIncrement = True Then
                flags = flags Or &H10
            ElseIf Not KeyInfo OrElse (column.IsReadOnly <> True AndAlso Not String.IsNullOrEmpty(column.BaseTableName)) Then
                flags = flags Or &H8
            End If
            Writer.WriteUShort(flags)
            Select Case Kinds(i)
                Case Kind.Int : Writer.WriteBytes({&H26, CByte(Sizes(i))})
                Case Kind.Bit : Writer.WriteBytes({&H68, 1})
                Case Kind.Float : Writer.WriteBytes({&H6D, CByte(Sizes(i))})
                Case Kind.Money : Writer.WriteBytes({&H6E, 8})
                Case Kind.DateTime : Writer.WriteBytes({&H6F, 8})
                Case Kind.Guid : Writer.WriteBytes({&H24, 16})
                ' Precision is always sent as 38, whereas SQL Server sends the column's declared
                ' precision.
                Case Kind.Dec : Writer.WriteBytes({&H6A, 17, 38, CByte(Scales(i))})
                Case Kind.Binary : Writer.WriteBytes({&HA5, &HFF, &HFF})
                Case Kind.Text
                    ' Every text column goes out as NVARCHAR, varchar and bpchar included, where
                    ' SQL Server would send VARCHAR or CHAR for such columns. A column with no
                    ' size, or a size over 4000, goes out as nvarchar(max).
                    Writer.WriteByte(&HE7)
                    Writer.WriteUShort(If(Sizes(i) > 0, Sizes(i), &HFFFF))
                    Writer.WriteBytes({&H15, &H4, &HD0, &H0, &H0})
            End Select
            Writer.WriteBVarChar(column.ColumnName)
        Next
        If Not KeyInfo Then Return

        Writer.WriteSizedToken(&HA4, Sub(w)
                                         For Each table As String In tables
                                             w.WriteByte(1)
                                             w.WriteUsVarChar(table)
                                         Next
                                     End Sub)
        Writer.WriteSizedToken(&HA5, Sub(w)
                                         For i As Integer = 0 To Columns.Count - 1
                                             Dim column As NpgsqlDbColumn = Columns(i)
                                             Dim tableNumber As Integer = tables.IndexOf(If(column.BaseTableName, "")) + 1
                                             Dim status As Integer = If(column.IsKey = True, &H8, 0)
                                             If tableNumber = 0 Then status = status Or &H4
                                             Dim differentName As Boolean = tableNumber > 0 AndAlso column.BaseColumnName IsNot Nothing AndAlso column.BaseColumnName <> column.ColumnName
                                             If differentName Then status = status Or &H20
                                             w.WriteBytes({CByte(i + 1), CByte(tableNumber), CByte(status)})
                                             If differentName Then w.WriteBVarChar(column.BaseColumnName)
                                         Next
                                     End Sub)
    End Sub

    Private Sub WriteValue(i As Integer, value As Object)
        Dim isNull As Boolean = value Is Nothing OrElse TypeOf value Is DBNull
        Select Case Kinds(i)
            Case Kind.Int
                If isNull Then Writer.WriteByte(0) : Return
                Dim bytes As Byte() = BitConverter.GetBytes(Convert.ToInt64(value))
                Writer.WriteByte(CByte(Sizes(i)))
                Writer.WriteBytes(bytes.Take(Sizes(i)).ToArray)
            Case Kind.Bit
                If isNull Then Writer.WriteByte(0) : Return
                Writer.WriteBytes({1, CByte(If(CBool(value), 1, 0))})
            Case Kind.Float
                If isNull Then Writer.WriteByte(0) : Return
                Writer.WriteByte(CByte(Sizes(i)))
                Writer.WriteBytes(If(Sizes(i) = 4, BitConverter.GetBytes(Convert.ToSingle(value)), BitConverter.GetBytes(Convert.ToDouble(value))))
            Case Kind.Money
                If isNull Then Writer.WriteByte(0) : Return
                Dim units As Long = CLng(Convert.ToDecimal(value) * 10000D)
                Writer.WriteByte(8)
                Writer.WriteInt(CInt(units >> 32))
                Writer.WriteInt(CInt(units And &HFFFFFFFFL))
            Case Kind.DateTime
                If isNull Then Writer.WriteByte(0) : Return
                Dim moment As DateTime = CDate(value)
                Dim ticks As Long = CLng(Math.Round(moment.TimeOfDay.TotalMilliseconds * 0.3))
                Writer.WriteByte(8)
                Writer.WriteInt(CInt((moment.Date - New DateTime(1900, 1, 1)).TotalDays))
                Writer.WriteInt(CInt(ticks))
            Case Kind.Guid
                If isNull Then Writer.WriteByte(0) : Return
                Writer.WriteByte(16)
                Writer.WriteBytes(CType(value, Guid).ToByteArray)
            Case Kind.Dec
                If isNull Then Writer.WriteByte(0) : Return
                Dim number As Decimal = Convert.ToDecimal(value)
                Dim bits As Integer() = Decimal.GetBits(number)
                Dim magnitude As New BigInteger(BitConverter.GetBytes(bits(0)).Concat(BitConverter.GetBytes(bits(1))).Concat(BitConverter.GetBytes(bits(2))).Concat({CByte(0)}).ToArray)
                Dim scale As Integer = (bits(3) >> 16) And &HFF
                If Scales(i) >= scale Then
                    magnitude *= BigInteger.Pow(10, Scales(i) - scale)
                Else
                    magnitude = BigInteger.Divide(magnitude, BigInteger.Pow(10, scale - Scales(i)))
                End If
                Dim bytes(15) As Byte
                Dim raw As Byte() = magnitude.ToByteArray
                Array.Copy(raw, bytes, Math.Min(raw.Length, 16))
                Writer.WriteByte(17)
                Writer.WriteByte(CByte(If(number < 0, 0, 1)))
                Writer.WriteBytes(bytes)
            Case Kind.Binary
                WritePlp(If(isNull, Nothing, CType(value, Byte())))
            Case Kind.Text
                Dim bytes As Byte() = If(isNull, Nothing, Encoding.Unicode.GetBytes(Convert.ToString(value, Globalization.CultureInfo.InvariantCulture)))
                If Sizes(i) <= 0 Then
                    WritePlp(bytes)
                ElseIf bytes Is Nothing Then
                    Writer.WriteUShort(&HFFFF)
                Else
                    Writer.WriteUShort(bytes.Length)
                    Writer.WriteBytes(bytes)
                End If
        End Select
    End Sub

    Private Sub WritePlp(bytes As Byte())
        If bytes Is Nothing Then
            Writer.WriteLong(-1)
            Return
        End If
        Writer.WriteLong(bytes.Length)
        If bytes.Length > 0 Then
            Writer.WriteInt(bytes.Length)
            Writer.WriteBytes(bytes)
        End If
        Writer.WriteInt(0)
    End Sub
End Class
