' Keeps three interval settings for the cloud connection, the log upload, device status and time
' synchronisation intervals, as CDefineItem members created with the instance. Each property
' passes its item object by reference in both directions. Copy assembles a new instance from the
' three items' own Copy results. Equals compares the three items in declaration order, stopping at
' the first difference.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects.Defines
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects.Defines.Parameter

Namespace Define.Objects.DeviceInfoDetail.Parameter.CloudConnection


    ''' <summary>
    ''' 周期設定
    ''' </summary>
    Public Class CPeriodSetting

#Region "field"

        ''' <summary>
        ''' ログアップロード間隔
        ''' </summary>
        Private myLogUploadInterval As New CDefineItem

        ''' <summary>
        ''' 機器状況郵送間隔
        ''' </summary>
        Private myDevConditionConfirmInterval As New CDefineItem

        ''' <summary>
        ''' 時刻同期間隔
        ''' </summary>
        Private myTimeSyncInterval As New CDefineItem
#End Region

#Region "property"

        ''' <summary>
        ''' ログアップロード間隔
        ''' </summary>
        Public Property LogUploadInterval() As CDefineItem
            Get
                Return myLogUploadInterval
            End Get
            Set(ByVal value As CDefineItem)
                myLogUploadInterval = value
            End Set
        End Property

        ''' <summary>
        ''' 機器状況郵送間隔
        ''' </summary>
        Public Property DevConditionConfirmInterval() As CDefineItem
            Get
                ' Returns the held item itself, so a caller that changes it changes this setting
                ' and any later Copy taken from it.
                Return myDevConditionConfirmInterval
            End Get
            Set(ByVal value As CDefineItem)
                myDevConditionConfirmInterval = value
            End Set
        End Property

        ''' <summary>
        ''' 時刻同期間隔
        ''' </summary>
        Public Property TimeSyncInterval() As CDefineItem
            Get
                Return myTimeSyncInterval
            End Get
            Set(ByVal value As CDefineItem)
                myTimeSyncInterval = value
            End Set
        End Property
#End Region

#Region "method"

        ''' <summary>
        ''' メンバー変数をコピーしたクロージャーを返却する
        ''' </summary>
        ''' <returns>コピーしたクロージャー</returns>
        Public Function Copy() As CPeriodSetting
            ' The function name serves as the return variable, so the New instance made here is
            ' filled by the With block and returned at End Function.
            Copy = New CPeriodSetting

            With Copy
                .LogUploadInterval = Me.LogUploadInterval.Copy()
                .DevConditionConfirmInterval = Me.DevConditionConfirmInterval.Copy()
                ' Every field is copied; a field added to the class but not listed here would keep
                ' the fresh default from New in the copy.
                .TimeSyncInterval = Me.TimeSyncInterval.Copy()
            End With

        End Function

        ''' <summary>
        ''' Targetの内容が自身と等しいか判定します
        ''' </summary>
        ''' <param name="objInfo">比較したいメンバー</param>
        ''' <returns>判定結果</returns>
        Public Function Equals(ByVal objInfo As CPeriodSetting) As Boolean
            With objInfo
                ' For example, two instances that differ only in TimeSyncInterval pass the first
                ' two checks and return False at the third. A Nothing objInfo throws
                ' NullReferenceException.
                If (Me.LogUploadInterval.Equals(.LogUploadInterval) = False) Then Return False
                If (Me.DevConditionConfirmInterval.Equals(.DevConditionConfirmInterval) = False) Then Return False
                If (Me.TimeSyncInterval.Equals(.TimeSyncInterval) = False) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
