' Describes one registered stamp file: a download identifier, an entry value, a name and a nested
' width-and-height size, serialized to XML under the XmlType namespace. Copy fills the size
' through that type's own Copy rather than sharing the reference. Equals compares the three
' strings and then hands the size to that type's Equals.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common

Namespace AdminSetting.Permanent.Parameter
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CRegistFileStamp
        Private myDownloadFileID As String = ""
        ''' <summary>
        ''' Entry is text, not a Boolean, and starts as "True". Equals compares it as text, so a
        ''' value of "true" would not match.
        ''' </summary>
        Private myEntry As String = "True"
        Private myName As String = ""
        ''' <summary>
        ''' Created with the instance, so ImageSize is not Nothing unless a caller assigns Nothing.
        ''' Copy and Equals call into it without a check.
        ''' </summary>
        Private myImageSize As New CWidthHeightSize

        Public Property DownloadFileID() As String
            Set(ByVal value As String)
                myDownloadFileID = value
            End Set
            Get
                Return myDownloadFileID
            End Get
        End Property

        Public Property Entry() As String
            Set(ByVal value As String)
                myEntry = value
            End Set
            Get
                Return myEntry
            End Get
        End Property

        Public Property Name() As String
            Set(ByVal value As String)
                myName = value
            End Set
            Get
                Return myName
            End Get
        End Property

        Public Property ImageSize() As CWidthHeightSize
            Set(ByVal Value As CWidthHeightSize)
                myImageSize = Value
            End Set
            Get
                Return myImageSize
            End Get
        End Property

        Public Function Copy() As CRegistFileStamp
            Dim objInfoCopy As New CRegistFileStamp
            With objInfoCopy
                .DownloadFileID = DownloadFileID
                .Entry = Entry
                .Name = Name
                .ImageSize = ImageSize.Copy
            End With

            Return objInfoCopy
        End Function

        Public Function Equals(ByVal objInfo As CRegistFileStamp) As Boolean
            With objInfo
                If Not DownloadFileID.Equals(.DownloadFileID) Then Return False
                If Not Entry.Equals(.Entry) Then Return False
                If Not Name.Equals(.Name) Then Return False
                If Not ImageSize.Equals(.ImageSize) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
