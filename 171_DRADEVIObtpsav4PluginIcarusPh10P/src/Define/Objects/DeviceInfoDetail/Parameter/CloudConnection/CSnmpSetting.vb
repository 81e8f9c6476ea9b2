' Holds the SNMP get and set timeout and retry count as two CDefineItem members created with the
' instance, in the same shape as the HTTP settings class. Copy returns a new instance built from
' each item's own Copy. Equals compares Timeout and then NumberOfRetries through the items'
' Equals, returning False at the first mismatch.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects.Defines
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects.Defines.Parameter


Namespace Define.Objects.DeviceInfoDetail.Parameter.CloudConnection


    ''' <summary>
    ''' SNMP_Get設定（SNMP_Set設定）
    ''' </summary>
    Public Class CSnmpSetting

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
        Public Function Copy() As CSnmpSetting
            ' The function name is the return variable, so this New instance, once its members are
            ' replaced below, is what the caller gets.
            Copy = New CSnmpSetting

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
        Public Function Equals(ByVal objInfo As CSnmpSetting) As Boolean
            With objInfo
                ' objInfo must not be Nothing, or this access throws NullReferenceException. The
                ' result is True only when both items match.
                If (Me.Timeout.Equals(.Timeout) = False) Then Return False
                If (Me.NumberOfRetries.Equals(.NumberOfRetries) = False) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class

End Namespace
