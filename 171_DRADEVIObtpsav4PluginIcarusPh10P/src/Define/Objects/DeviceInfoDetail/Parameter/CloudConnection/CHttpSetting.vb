' Stores the HTTP communication timeout and retry count as two CDefineItem members, created with
' the instance so neither starts as Nothing. The setters store the given object itself, so a
' caller that keeps its reference shares it with this instance. Copy instead assigns each member
' the result of that member's Copy, and Equals checks Timeout before NumberOfRetries.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects.Defines
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects.Defines.Parameter

Namespace Define.Objects.DeviceInfoDetail.Parameter.CloudConnection


    ''' <summary>
    ''' Http通信設定（Https受信設定）
    ''' </summary>
    Public Class CHttpSetting

#Region "field"

        ''' <summary>
        ''' タイムアウト時間
        ''' </summary>
        Private myTimeout As New CDefineItem

        ''' <summary>
        ''' 再試行回数
        ''' </summary>
        Private myNumberOfRetries As New CDefineItem
#End Region

#Region "property"

        ''' <summary>
        ''' タイムアウト時間
        ''' </summary>
        Public Property Timeout() As CDefineItem
            Get
                Return myTimeout
            End Get
            Set(ByVal value As CDefineItem)
                myTimeout = value
            End Set
        End Property

        ''' <summary>
        ''' 再試行回数
        ''' </summary>
        Public Property NumberOfRetries() As CDefineItem
            Get
                Return myNumberOfRetries
            End Get
            Set(ByVal value As CDefineItem)
                myNumberOfRetries = value
            End Set
        End Property
#End Region

#Region "method"

        ''' <summary>
        ''' メンバー変数をコピーしたクロージャーを返却する
        ''' </summary>
        ''' <returns>コピーしたクロージャー</returns>
        Public Function Copy() As CHttpSetting
            ' The function name doubles as the return variable, and the instance assigned here is
            ' returned at End Function once the With block has filled it.
            Copy = New CHttpSetting

            With Copy
                .Timeout = Me.Timeout.Copy()
                .NumberOfRetries = Me.NumberOfRetries.Copy()
            End With

        End Function

        ''' <summary>
        ''' Targetの内容が自身と等しいか判定します
        ''' </summary>
        ''' <param name="objInfo">比較したいメンバー</param>
        ''' <returns>判定結果</returns>
        Public Function Equals(ByVal objInfo As CHttpSetting) As Boolean
            With objInfo
                ' Returns False at the first member whose own Equals fails, so NumberOfRetries is
                ' only compared when the timeouts match. A Nothing objInfo throws
                ' NullReferenceException on this first access.
                If (Me.Timeout.Equals(.Timeout) = False) Then Return False
                If (Me.NumberOfRetries.Equals(.NumberOfRetries) = False) Then Return False
            End With
            Return True
        End Function
#End Region
    End Class
End Namespace
