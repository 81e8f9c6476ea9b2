' Reads a Ver1.0 device list into a typed CollectionBase of CDeviceManagementInfo. CreateInstance
' takes the salt from the head of the file, derives the AES key and IV from it and the password,
' and decrypts the rest. It then hands the XML to XmlSerializer, which fills the collection
' through Add and the Item indexer.
Imports System.IO
Imports System.Security.Cryptography
Imports System.Xml.Serialization

Namespace Utility.OldVersion.DeviceManagement
    ''' <summary>
    ''' Device list of Ver1.0: a 16-byte salt, then the XML of this collection encrypted with AES;
    ''' key and IV are derived from the password and the salt.
    ''' </summary>
    Public Class CDeviceManagementInfoCollection
        Inherits CollectionBase

        Default Public ReadOnly Property Item(ByVal index As Integer) As CDeviceManagementInfo
            Get
                Return CType(List(index), CDeviceManagementInfo)
            End Get
        End Property

        Public Function Add(ByVal value As CDeviceManagementInfo) As Integer
            Return List.Add(value)
        End Function

        Public Shared Function CreateInstance(ByVal fileName As String, ByVal password As String) As CDeviceManagementInfoCollection
            Using stream As New FileStream(fileName, FileMode.Open, FileAccess.Read), aes As Aes = Aes.Create()
                Dim salt(15) As Byte
                ' A file shorter than 16 bytes throws InvalidDataException naming the file.
                If stream.Read(salt, 0, salt.Length) <> salt.Length Then Throw New InvalidDataException(fileName)
                Using derive As New Rfc2898DeriveBytes(password, salt, 1000)
                    ' Key and IV are consecutive slices of one derived stream, so taking the IV
                    ' first would change both.
                    aes.Key = derive.GetBytes(32)
                    aes.IV = derive.GetBytes(16)
                End Using
                ' The CryptoStream reads on from byte 16, right after the salt. A wrong password
                ' or a damaged file surfaces as an exception here or in the deserializer.
                Using crypto As New CryptoStream(stream, aes.CreateDecryptor(), CryptoStreamMode.Read), plain As New MemoryStream()
                    crypto.CopyTo(plain)
                    ' CopyTo leaves the position at the end, so without this rewind the
                    ' deserializer would read nothing.
                    plain.Position = 0
                    Return CType(New XmlSerializer(GetType(CDeviceManagementInfoCollection)).Deserialize(plain), CDeviceManagementInfoCollection)
                End Using
            End Using
        End Function
    End Class

    ''' <summary>
    ''' One device of a Ver1.0 device list.
    ''' </summary>
    Public Class CDeviceManagementInfo
        Public Property KeyIndex As Integer
        Public Property RegisterName As String
        Public Property GroupName As String
        Public Property HostAddress As String
        Public Property ModelName As String
        Public Property SysObjectId As String
        Public Property FWVersion As String
        Public Property MarketArea As String
    End Class
End Namespace
