Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter


Namespace AdminSetting.Permanent
    ''' <summary>
    ''' Holds the list of registered file stamps.
    ''' </summary>
    Public Class CFileListStamp

#Region "Properties"
        Public Property RegistFileStampList() As CRegistFileStampList
#End Region

#Region "Constructor"
        Public Sub New()
            ' Created here so Copy and Equals can use the list without a Nothing check.
            RegistFileStampList = New CRegistFileStampList
        End Sub
#End Region

#Region "Operations"
        ''' <summary>
        ''' Copy this instance of Object.
        ''' </summary>
        Public Function Copy() As CFileListStamp
            Dim cln As New CFileListStamp
            With cln
                ' The clone gets its own list through the list's Copy, not a shared reference.
                .RegistFileStampList = Me.RegistFileStampList.Copy
            End With
            Return cln
        End Function

        ''' <summary>
        ''' Verify a given Object to this instance of Object.
        ''' </summary>
        ''' <param name="objInfo">A given Object to be verified.</param>
        Public Function Equals(ByVal objInfo As CFileListStamp) As Boolean
            ' objInfo must not be Nothing.
            With objInfo
                If Me.RegistFileStampList.Equals(.RegistFileStampList) = False Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
