' Wraps one tray setting collection so it can be copied and compared along with the other
' permanent settings. Copy hands the new object the collection's own Copy result, and Equals
' returns whatever the two collections' Equals returns.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CPaperFeedTray

        Dim myTraySettingList As New CTraySettingCollection
        Public Property TraySettingList() As CTraySettingCollection
            Get
                Return myTraySettingList
            End Get
            Set(ByVal value As CTraySettingCollection)
                myTraySettingList = value
            End Set
        End Property

        Public Overloads Function Copy() As CPaperFeedTray
            Dim objAns As New CPaperFeedTray
            With objAns
                .TraySettingList = TraySettingList.Copy
            End With
            Return objAns
        End Function

        ''' <summary>
        ''' Like CPanel's Equals, this is an overload, and a Nothing argument throws.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPaperFeedTray) As Boolean
            With objInfo
                If TraySettingList.Equals(.TraySettingList) = False Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
