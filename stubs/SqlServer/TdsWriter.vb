' Part of the SQL Server stand-in: writes TDS tokens and sends them in packets of the negotiated size.

Public Class TdsWriter
    Private ReadOnly Output As Stream
    Private ReadOnly Buffer As New MemoryStream
    Public PacketSize As Integer = 4096

    Public Const DONE_FINAL As UShort = 0
    Public Const DONE_MORE As UShort = 1
    Public Const DONE_ERROR As UShort = 2
    Public Const DONE_COUNT As UShort = &H10
    Public Const DONE_ATTN As UShort = &H20

    Public Sub New(output As Stream)
        Me.Output = output
    End Sub

    Public Sub WriteByte(value As Byte)
        Buffer.WriteByte(value)
    End Sub

    Public Sub WriteBytes(value As Byte())
        Buffer.Write(value, 0, value.Length)
    End Sub

    Public Sub WriteUShort(value As Integer)
        WriteBytes(BitConverter.GetBytes(CUShort(value)))
    End Sub

    Public Sub WriteInt(value As Integer)
        WriteBytes(BitConverter.GetBytes(value))
    End Sub

    Public Sub WriteLong(value As Long)
        WriteBytes(BitConverter.GetBytes(value))
    End Sub

    ''' <summary>B_VARCHAR: a length in characters as one byte, then UCS-2.</summary>
    Public Sub WriteBVarChar(value As String)
        value = If(value, "")
        WriteByte(CByte(value.Length))
        WriteBytes(Encoding.Unicode.GetBytes(value))
    End Sub

    ''' <summary>US_VARCHAR: a length in characters as two bytes, then UCS-2.</summary>
    Public Sub WriteUsVarChar(value As String)
        value = If(value, "")
        WriteUShort(value.Length)
        WriteBytes(Encoding.Unicode.GetBytes(value))
    End Sub

    ''' <summary>Writes a token whose body starts with its own length as two bytes.</summary>
    Public Sub WriteSizedToken(token As Byte, body As Action(Of TdsWriter))
        Dim inner As New TdsWriter(Nothing)
        body(inner)
        Dim bytes As Byte() = inner.Buffer.ToArray
        WriteByte(token)
        WriteUShort(bytes.Length)
        WriteBytes(bytes)
    End Sub

    Public Sub WriteDone(token As Byte, status As UShort, count As Long)
        WriteByte(token)
        WriteUShort(status)
        ' In this stub the current-command field has the same fixed value for every statement. SQL
        ' Server, unlike this stub, sets it to match the kind of statement the DONE token closes.
        WriteUShort(&HC1)
        WriteLong(count)
    End Sub

    Public Sub WriteMessage(token As Byte, number As Integer, severity As Byte, message As String)
        WriteSizedToken(token, Sub(w)
                                   w.WriteInt(number)
                                   w.WriteByte(1)
                                   w.WriteByte(severity)
                                   w.WriteUsVarChar(message)
                                   w.WriteBVarChar("SigmaSqlServer")
                                   w.WriteBVarChar("")
                                   w.WriteInt(1)
                               End Sub)
    End Sub

    Public Sub WriteEnvChange(type As Byte, newValue As String, oldValue As String)
        WriteSizedToken(&HE3, Sub(w)
                                  w.WriteByte(type)
                                  w.WriteBVarChar(newValue)
                                  w.WriteBVarChar(oldValue)
                              End Sub)
    End Sub

    ''' <summary>Sends what was written as one message of the given packet type.</summary>
    Public Sub Flush(Optional packetType As Byte = 4)
        Dim data As Byte() = Buffer.ToArray
        Buffer.SetLength(0)
        Dim payload As Integer = PacketSize - 8
        Dim offset As Integer = 0
        Dim packetId As Byte = 1
        Do
            Dim size As Integer = Math.Min(payload, data.Length - offset)
            Dim last As Boolean = offset + size >= data.Length
            ' In this stub the session id bytes are always zero. SQL Server, unlike this stub,
            ' puts the connection's session id in each packet header.
            Dim header As Byte() = {packetType, CByte(If(last, 1, 0)), CByte((size + 8) >> 8), CByte((size + 8) And &HFF), 0, 0, packetId, 0}
            Output.Write(header, 0, 8)
            Output.Write(data, offset, size)
            offset += size
            packetId = CByte((packetId + 1) Mod 256)
            If last Then Exit Do
        Loop
        Output.Flush()
    End Sub
End Class
