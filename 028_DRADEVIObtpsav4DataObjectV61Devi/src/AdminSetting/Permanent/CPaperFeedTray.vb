' Wraps the paper-feed tray settings in a single tray-setting collection and hands both copying
' and comparison to it. Copy builds a new wrapper holding the result of the collection's Copy, and
' Equals is True exactly when the collection's own Equals is.
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' 給紙トレイ設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CPaperFeedTray

#Region "Member"
        ''' <summary>
        ''' トレイ設定コレクション
        ''' </summary>
        ''' <remarks></remarks>
        Private myTraySettingList As New CTraySettingCollection()

#End Region
#Region "Property"
        ''' <summary>
        ''' トレイ設定コレクション
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property TraySettingList() As CTraySettingCollection
            Get
                Return myTraySettingList
            End Get
            Set(ByVal value As CTraySettingCollection)
                myTraySettingList = value
            End Set
        End Property
#End Region
#Region "コピーコンストラクタ"
        Public Function Copy() As CPaperFeedTray
            Dim objInfo As New CPaperFeedTray
            With objInfo
                ' Replaces the collection the field initializer built for the new wrapper with the
                ' result of this collection's Copy.
                .TraySettingList = Me.TraySettingList.Copy()
            End With
            Return objInfo
        End Function
#End Region
        ''' <summary>
        ''' 給紙トレイ設定データ比較メソッド
        ''' </summary>
        ''' <param name="objInfo">比較する給紙トレイ設定クラス</param>
        ''' <returns>True=一致、False=不一致</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CPaperFeedTray) As Boolean
            ' objInfo must not be Nothing; the single collection check decides the result.
            With objInfo
                'トレイ設定コレクション
                If Not Me.TraySettingList.Equals(.TraySettingList) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace
