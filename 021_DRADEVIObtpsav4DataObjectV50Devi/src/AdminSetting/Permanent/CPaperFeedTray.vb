' Wraps the paper-feed tray settings as a single collection so they can be cloned and compared as
' one object; Copy and Equals simply delegate to the collection's own Copy and Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CPaperFeedTray

        Private myTraySettingList As New CTraySettingCollection
        Public Property TraySettingList() As CTraySettingCollection
            Get
                Return Me.myTraySettingList
            End Get
            Set(ByVal propvalue As CTraySettingCollection)
                Me.myTraySettingList = propvalue
            End Set
        End Property


        '' 複製
        Public Function Copy() As CPaperFeedTray
            Dim Obj As New CPaperFeedTray()

            With Obj
                .TraySettingList = Me.TraySettingList.Copy()
            End With

            Return Obj
        End Function

        '' 比較

        Public Overloads Function Equals(ByVal objInfo As CPaperFeedTray) As Boolean
            With objInfo
                ' objInfo must not be Nothing; True comes only from the collection's Equals.
                If Not Me.TraySettingList.Equals(.TraySettingList) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
