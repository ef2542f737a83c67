Namespace StructsCYRANIA

    ''' <summary>
    ''' The colour terminals' pen-drive files: the 72-byte records of user.dat, and the same
    ''' 1_attlog.dat lines as the black-and-white terminals'.
    ''' </summary>
    Public Class UDisk
        Inherits Structs.UDisk

        ''' <summary>
        ''' Fills one user.dat record, little-endian: 0-1 PIN, 2 Privilege, 3-10 Password, 11-34 Name,
        ''' 35-38 Card, 39 Group, 40-47 TimeZones, 48-71 PIN2 (the user ID).
        ''' </summary>
        Public Sub SetSSRUserInfoToDat(ByVal data() As Byte, ByVal PIN As Integer, ByVal Privilege As Integer, ByVal Password As String, ByVal Name As String, _
                                       ByVal Card As Integer, ByVal Group As Integer, ByVal TimeZones As String, ByVal PIN2 As String)
            BitConverter.GetBytes(CUShort(PIN)).CopyTo(data, 0)
            data(2) = CByte(Privilege)
            PutText(data, 3, 8, Password)
            PutText(data, 11, 24, Name)
            BitConverter.GetBytes(CUInt(Card)).CopyTo(data, 35)
            data(39) = CByte(Group)
            PutText(data, 40, 8, TimeZones)
            PutText(data, 48, 24, PIN2)
        End Sub

        ''' <summary>Reads back one record that SetSSRUserInfoToDat fills.</summary>
        Public Sub GetSSRUserInfoFromDat(ByVal data() As Byte, ByRef PIN As Integer, ByRef Privilege As Integer, ByRef Password As String, ByRef Name As String, _
                                         ByRef Card As Integer, ByRef Group As Integer, ByRef TimeZones As String, ByRef PIN2 As String)
            PIN = BitConverter.ToUInt16(data, 0)
            Privilege = data(2)
            Password = GetText(data, 3, 8)
            Name = GetText(data, 11, 24)
            Card = BitConverter.ToUInt32(data, 35)
            Group = data(39)
            TimeZones = GetText(data, 40, 8)
            PIN2 = GetText(data, 48, 24)
        End Sub

    End Class

End Namespace
