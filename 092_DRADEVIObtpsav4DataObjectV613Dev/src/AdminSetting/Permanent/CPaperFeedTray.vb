' Holds the persistent paper-feed tray settings as one per-tray setting collection, created empty
' along with the instance. Copy and Equals both hand off entirely to that collection's own Copy
' and Equals.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine

Namespace AdminSetting.Permanent
Public Class CPaperFeedTray

#Region "Field"

    ''' <summary>トレイごとの用紙設定</summary>
    Private myTraySettingList As New CTraySettingCollection

#End Region

#Region "Property"

    ''' <summary>
    ''' トレイごとの用紙設定を取得・設定
    ''' </summary>
    Public Property TraySettingList() As CTraySettingCollection
        Set(ByVal value As CTraySettingCollection)
            ' Stores the caller's collection by reference, so later changes the caller makes to it
            ' appear here.
            myTraySettingList = value
        End Set
        Get
            Return myTraySettingList
        End Get
    End Property

#End Region

#Region "Method"

    ''' <summary>
    ''' 同じパラメータを持つインスタンスを複製する
    ''' </summary>
    ''' <returns>複製したインスタンスのクローン</returns>
    Public Function Copy() As CPaperFeedTray
        ' The clone gets the collection's own Copy, not this instance's reference.
        Return New CPaperFeedTray With _
            {.TraySettingList = TraySettingList.Copy()
             }
    End Function

    ''' <summary>
    ''' 同じパラメータを保持しているかチェックする
    ''' </summary>
    ''' <param name="objInfo">保持しているパラメータと同じものを所持するか</param>
    ''' <returns>TRUE:同じパラメータを所持する</returns>
    Public Overloads Function Equals(ByVal objInfo As CPaperFeedTray) As Boolean
        With objInfo
            ' objInfo must not be Nothing; the result is exactly what the collection's Equals
            ' returns.
            If Me.TraySettingList.Equals(.TraySettingList) = False Then Return False
        End With
        Return True
    End Function

#End Region

End Class
End Namespace
