' Wraps one tray-setting collection. Copy duplicates it through the collection's own Copy, and
' Equals delegates to the collection's Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' Paper Feed Trayクラス
    ''' </summary>
    Public Class CPaperFeedTray
        ''' <summary>トレイ設定リスト</summary>
        Private myTraySettingList As New CTraySettingCollection()

        ''' <summary>
        ''' トレイ設定リスト
        ''' </summary>
        Public Property TraySettingList() As CTraySettingCollection
            Get
                Return Me.myTraySettingList
            End Get
            Set(ByVal value As CTraySettingCollection)
                ' The setter stores the given collection reference without copying it.
                Me.myTraySettingList = value
            End Set
        End Property

        Public Sub New()

        End Sub
        Public Function Copy() As CPaperFeedTray
            Dim objInfo As New CPaperFeedTray()
            With objInfo
                .TraySettingList = Me.TraySettingList.Copy()
            End With
            Return objInfo
        End Function

        Public Overloads Function Equals(ByVal objInfo As CPaperFeedTray) As Boolean
            With objInfo
                ' With one member, the result is just the collection's comparison. A Nothing
                ' argument raises NullReferenceException here.
                If Not Me.TraySettingList.Equals(.TraySettingList) Then Return False
            End With
            Return True
        End Function
    End Class

End Namespace
