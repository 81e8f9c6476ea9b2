' Wraps one list of registered file stamps and gives it the Copy/Equals pair used across these
' permanent settings. Both methods hand the work to CRegistFileStampList, so its Copy decides how
' deep a clone goes and its Equals decides what counts as equal.
Namespace AdminSetting.Permanent
Public Class CFileListStamp
    Private myRegistFileStampList As New Parameter.CRegistFileStampList
    Public Property RegistFileStampList() As Parameter.CRegistFileStampList
        Get
            Return myRegistFileStampList
        End Get
        Set(ByVal Value As Parameter.CRegistFileStampList)
            myRegistFileStampList = Value
        End Set
    End Property

    Public Function Copy() As CFileListStamp
        Dim objCopy As New CFileListStamp

        With objCopy
            .RegistFileStampList = Me.RegistFileStampList.Copy
        End With

        Return objCopy
    End Function

    Public Function Equals(objInfo As CFileListStamp) As Boolean
        With Me
            If Not .RegistFileStampList.Equals(objInfo.RegistFileStampList) Then
                Return False
            End If
        End With

        Return True
    End Function
End Class
End Namespace
