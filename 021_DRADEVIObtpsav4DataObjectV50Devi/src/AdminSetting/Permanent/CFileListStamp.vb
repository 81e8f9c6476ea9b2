' Wraps the list of registered file stamps. Copy builds a new wrapper from the list's own Copy,
' and Equals returns the list's own comparison. The list is the only state, so two instances are
' equal exactly when their lists compare equal.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' FileListStampæƒ…å ±
    ''' </summary>
    Public Class CFileListStamp

#Region "Member"
        ''' <summary>
        ''' The list is created with the object so that Copy and Equals find one. A setter can still
        ''' replace it with Nothing.
        ''' </summary>
        Private myRegistFileStampList As New CRegistFileStampList
#End Region

#Region "Property"

        ''' <summary>
        ''' ç™»éŒ²ã•ã‚Œã¦ã„ã‚‹stampä¸€è¦§
        ''' </summary>
        Public Property RegistFileStampList() As CRegistFileStampList
            Get
                Return (myRegistFileStampList)
            End Get
            Set(ByVal _Value As CRegistFileStampList)
                myRegistFileStampList = _Value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' ã‚·ãƒªã‚¢ãƒ«åŒ–ï¼ˆè¤‡è£½æ™‚ï¼‰
        ''' </summary>
        Public Function Copy() As CFileListStamp
            Dim retFileListStampi As New CFileListStamp

            With retFileListStampi
                .RegistFileStampList = Me.RegistFileStampList.Copy()
            End With

            Return (retFileListStampi)
        End Function

        ''' <summary>
        ''' åŒç­‰æ€§ç¢ºä¿
        ''' </summary>
        Public Function Equals(ByVal objInfo As CFileListStamp) As Boolean
            With objInfo
                ' objInfo must not be Nothing. The result comes entirely from the list's own
                ' Equals.
                If Me.RegistFileStampList.Equals(.RegistFileStampList) = False Then
                    Return (False)
                End If
            End With
            Return (True)
        End Function


#End Region

    End Class
End Namespace
