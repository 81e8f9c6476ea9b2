' Wraps the tray setting collection and gives it the Copy/Equals pair shared by these permanent
' settings. Cloning depth and item comparison are left to CTraySettingCollection's own Copy and
' Equals. Replacing the list with Nothing makes both methods throw.
Namespace AdminSetting.Permanent
Public Class CPaperFeedTray
    Private myTraySettingList As New Parameter.CTraySettingCollection

    Public Property TraySettingList() As Parameter.CTraySettingCollection
        Get
            Return myTraySettingList
        End Get
        Set(ByVal Value As Parameter.CTraySettingCollection)
            myTraySettingList = Value
        End Set
    End Property

    Public Function Copy() As CPaperFeedTray
        Dim objCopy As New CPaperFeedTray

        With objCopy
            .TraySettingList = Me.TraySettingList.Copy
        End With

        Return objCopy
    End Function

    Public Function Equals(objInfo As CPaperFeedTray) As Boolean
        With Me
            If Not .TraySettingList.Equals(objInfo.TraySettingList) Then
                Return False
            End If
        End With

        Return True
    End Function
End Class
End Namespace
