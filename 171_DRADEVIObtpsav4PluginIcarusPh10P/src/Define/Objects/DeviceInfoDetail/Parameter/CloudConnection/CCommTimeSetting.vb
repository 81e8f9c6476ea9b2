' Holds the time-adjustment timing and NTP server items of the communication and time settings as
' two CDefineItem members, each created with the instance so a new object starts with neither
' member Nothing. Callers read or replace whole items through the properties. Copy builds an
' independent instance by calling each member's own Copy, and Equals compares the two members in
' declaration order through their own Equals.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects.Defines
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects.Defines.Parameter

Namespace Define.Objects.DeviceInfoDetail.Parameter.CloudConnection

    ''' <summary>
    ''' 通信・時刻設定
    ''' </summary>
    Public Class CCommTimeSetting

#Region "Field"
        ''' <summary>
        ''' 時刻調整タイミング
        ''' </summary>
        Private myTimeAdjustment As New CDefineItem()
        ''' <summary>
        ''' NTPサーバ
        ''' </summary>
        Private myNtpServerUrl As New CDefineItem()
#End Region

#Region "Property"
        ''' <summary>
        ''' 時刻調整タイミング
        ''' </summary>
        Public Property TimeAdjustment() As CDefineItem
            Get
                Return myTimeAdjustment
            End Get
            Set(ByVal value As CDefineItem)
                myTimeAdjustment = value
            End Set
        End Property

        ''' <summary>
        ''' ＮＴＰサーバー
        ''' </summary>
        Public Property NtpServerUrl() As CDefineItem
            Get
                Return myNtpServerUrl
            End Get
            Set(ByVal value As CDefineItem)
                myNtpServerUrl = value
            End Set
        End Property
#End Region

#Region "Method"
        ''' <summary>
        ''' メンバー変数をコピーしたクロージャーを返却する
        ''' </summary>
        ''' <returns>コピーしたクロージャー</returns>
        Public Function Copy() As CCommTimeSetting
            ' Assigning to the function name sets the return value, so the New instance built here
            ' is what End Function hands back, after the With block replaces its freshly created
            ' members.
            Copy = New CCommTimeSetting

            With Copy
                .TimeAdjustment = Me.TimeAdjustment.Copy()
                .NtpServerUrl = Me.NtpServerUrl.Copy()
            End With

        End Function

        ''' <summary>
        ''' objInfoの内容が自身と等しいか判定します
        ''' </summary>
        ''' <param name="objInfo">比較したいメンバー</param>
        ''' <returns>判定結果</returns>
        Public Function Equals(ByVal objInfo As CCommTimeSetting) As Boolean
            With objInfo
                ' objInfo must not be Nothing, and neither may a member that a setter replaced
                ' with Nothing, or this access throws NullReferenceException. A TimeAdjustment
                ' mismatch returns False at once without comparing NtpServerUrl.
                If (Me.TimeAdjustment.Equals(.TimeAdjustment) = False) Then Return False
                If (Me.NtpServerUrl.Equals(.NtpServerUrl) = False) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class

End Namespace
