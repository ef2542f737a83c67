Imports System.Text

Namespace Structs
    ''' <summary>
    ''' The black-and-white terminals' pen-drive files: the 28-byte records of user.dat and the
    ''' lines of 1_attlog.dat.
    ''' </summary>
    Public Class UDisk

        ''' <summary>
        ''' Makes one user.dat record, little-endian: 0-1 PIN, 2 Privilege, 3-7 Password, 8-15 Name,
        ''' 16-19 Card (20 stays zero), 21 Group, 22-23 TimeZones, 24-27 PIN2.
        ''' </summary>
        Public Sub SetUserInfoToDat(ByRef data() As Byte, ByVal PIN As Integer, ByVal Privilege As Integer, ByVal Password As String, ByVal Name As String, _
                                    ByVal Card As Integer, ByVal Group As Integer, ByVal TimeZones As Integer, ByVal PIN2 As Integer)
            data = New Byte(27) {}
            BitConverter.GetBytes(CUShort(PIN)).CopyTo(data, 0)
            data(2) = CByte(Privilege)
            PutText(data, 3, 5, Password)
            PutText(data, 8, 8, Name)
            BitConverter.GetBytes(CUInt(Card)).CopyTo(data, 16)
            data(21) = CByte(Group)
            BitConverter.GetBytes(CUShort(TimeZones)).CopyTo(data, 22)
            BitConverter.GetBytes(CUInt(PIN2)).CopyTo(data, 24)
        End Sub

        ''' <summary>Reads back one record that SetUserInfoToDat makes.</summary>
        Public Sub GetUserInfoFromDat(ByVal data() As Byte, ByRef PIN As Integer, ByRef Privilege As Integer, ByRef Password As String, ByRef Name As String, _
                                      ByRef Card As Integer, ByRef Group As Integer, ByRef TimeZones As Integer, ByRef PIN2 As Integer)
            PIN = BitConverter.ToUInt16(data, 0)
            Privilege = data(2)
            Password = GetText(data, 3, 5)
            Name = GetText(data, 8, 8)
            Card = BitConverter.ToUInt32(data, 16)
            Group = data(21)
            TimeZones = BitConverter.ToUInt16(data, 22)
            PIN2 = BitConverter.ToUInt32(data, 24)
        End Sub

        ''' <summary>
        ''' Splits one 1_attlog.dat line (the first length bytes of line, ending in CR LF) at its
        ''' tabs: PIN, time, device number, status, verify mode, work code, each trimmed.
        ''' </summary>
        Public Sub GetAttLogFromDat(ByVal line() As Byte, ByVal length As Integer, ByRef PIN As String, ByRef Time As String, ByRef DeviceID As String, _
                                    ByRef Status As String, ByRef Verified As String, ByRef WorkCode As String)
            Dim fields() As String = Encoding.Default.GetString(line, 0, length).Split(ControlChars.Tab)
            PIN = fields(0).Trim
            Time = fields(1).Trim
            DeviceID = fields(2).Trim
            Status = fields(3).Trim
            Verified = fields(4).Trim
            WorkCode = fields(5).Trim
        End Sub

        ''' <summary>Writes text into its field, cut to size; the rest stays zero.</summary>
        Protected Shared Sub PutText(ByVal data() As Byte, ByVal offset As Integer, ByVal size As Integer, ByVal text As String)
            Dim bytes() As Byte = Encoding.Default.GetBytes(text)
            Array.Copy(bytes, 0, data, offset, Math.Min(bytes.Length, size))
        End Sub

        ''' <summary>Reads a text field without its zero padding.</summary>
        Protected Shared Function GetText(ByVal data() As Byte, ByVal offset As Integer, ByVal size As Integer) As String
            Return Encoding.Default.GetString(data, offset, size).TrimEnd(ControlChars.NullChar)
        End Function

    End Class
End Namespace
