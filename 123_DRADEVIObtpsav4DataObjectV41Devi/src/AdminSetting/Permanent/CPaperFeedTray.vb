' Wraps one collection of tray settings and gives it the same Copy and Equals pattern as the other
' permanent settings.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
Public Class CPaperFeedTray

    Private myTraySettingList As New CTraySettingCollection

    Public Property TraySettingList() As CTraySettingCollection
        Get
            Return myTraySettingList
        End Get
        Set(ByVal value As CTraySettingCollection)
            myTraySettingList = value
        End Set
    End Property

    ''' <summary>
    ''' Replaces the new instance's empty collection with the result of the collection's own Copy.
    ''' </summary>
    Public Function Copy() As CPaperFeedTray
        Dim objCpy As New CPaperFeedTray()
        With objCpy
            .TraySettingList = TraySettingList.Copy()
        End With
        Return objCpy
    End Function

    ''' <summary>
    ''' Returns True exactly when the collection's own Equals does.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CPaperFeedTray) As Boolean
        With objInfo

            If Not TraySettingList.Equals(objInfo.TraySettingList) Then
                Return False
            End If

        End With

        Return True
    End Function

End Class
End Namespace
