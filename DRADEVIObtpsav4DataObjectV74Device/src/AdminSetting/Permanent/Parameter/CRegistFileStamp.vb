' Holds one registered file stamp for XML serialization: three strings plus a CWidthHeightSize.
' Copy duplicates the strings and asks the size object for its own Copy. Equals compares the
' strings and hands the size to its Equals, so the stamp's value behaviour relies on
' CWidthHeightSize.
Namespace AdminSetting.Permanent.Parameter

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CRegistFileStamp

#Region " Members "

        Private myDownloadFileID As String
        Private myEntry As String
        Private myName As String
        Private myImageSize As CWidthHeightSize

#End Region

#Region " Constructor "

        Public Sub New()
            myDownloadFileID = ""
            ' Entry is kept as text and defaults to "True", while the other strings start empty.
            myEntry = "True"
            myName = ""
            ' Created here so a new stamp never returns Nothing for ImageSize. Copy and Equals
            ' call into it without a check, so setting it to Nothing makes both throw.
            myImageSize = New CWidthHeightSize
        End Sub

#End Region

#Region " Properties "

        Public Property DownloadFileID() As String
            Get
                Return Me.myDownloadFileID
            End Get
            Set(ByVal Value As String)
                Me.myDownloadFileID = Value
            End Set
        End Property

        Public Property Entry() As String
            Get
                Return Me.myEntry
            End Get
            Set(ByVal Value As String)
                Me.myEntry = Value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return Me.myName
            End Get
            Set(ByVal Value As String)
                Me.myName = Value
            End Set
        End Property

        Public Property ImageSize() As CWidthHeightSize
            Get
                Return Me.myImageSize
            End Get
            Set(ByVal Value As CWidthHeightSize)
                Me.myImageSize = Value
            End Set
        End Property

#End Region

#Region " Methods "


#Region " Copy "

        Public Function Copy() As CRegistFileStamp
            Dim objCopy As New CRegistFileStamp

            With objCopy
                .DownloadFileID = Me.DownloadFileID
                .Entry = Me.Entry
                .Name = Me.Name
                ' ImageSize is copied through its own Copy instead of sharing the reference, so
                ' resizing the copy does not change this stamp.
                .ImageSize = Me.ImageSize.Copy()
            End With

            Return (objCopy)
        End Function

#End Region

#Region " Equals "

        ''' <summary>
        ''' Stops at the first differing field. The string checks are case-sensitive, so "true" and
        ''' "True" for Entry count as different. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CRegistFileStamp) As Boolean

            With objInfo
                If Not DownloadFileID.Equals(.DownloadFileID) Then Return False
                If Not Entry.Equals(.Entry) Then Return False
                If Not Name.Equals(.Name) Then Return False
                If Not ImageSize.Equals(.ImageSize) Then Return False
            End With

            Return True
        End Function

#End Region

#End Region

    End Class

End Namespace
