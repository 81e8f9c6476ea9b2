' Groups the HTTP tunnelling settings: two timeout items held as CDefineItem, and three protocol
' verification strength objects for tunnelling, device-triggered and application-triggered
' traffic. Each of those three is a CProtocolVerificationStrength with its own four check items.
' All five members are created with the instance. Copy and Equals walk the five members in one
' fixed order and delegate to each member's own Copy or Equals, so the verification strength
' objects are handled recursively through their item-level methods.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects.Defines
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects.Defines.Parameter

Namespace Define.Objects.DeviceInfoDetail.Parameter.CloudConnection


    ''' <summary>
    ''' ＨＴＴＰトンネリング設定
    ''' </summary>
    Public Class CHttpTunnelSetting

#Region "field"

        ''' <summary>
        ''' HTTPトンネリングコマンド送信通信全体のタイムアウト時間
        ''' </summary>
        Private myHttpTunnelCommTimeout As New CDefineItem

        ''' <summary>
        ''' デバイス設定時／デバイス状態参照時　機器への設定－応答間のデバイス内部処理タイムアウト時間
        ''' </summary>
        Private myCommWithDeviceTimeout As New CDefineItem

        ''' <summary>
        ''' トンネリング時プロトコル検証強度
        ''' </summary>
        Private myTunnelVerificationStrength As New CProtocolVerificationStrength

        ''' <summary>
        ''' デバイストリガー時プロトコル検証強度
        ''' </summary>
        Private myDevTriggerVerificationStrength As New CProtocolVerificationStrength

        ''' <summary>
        ''' アプリケーショントリガー時プロトコル検証強度
        ''' </summary>
        Private myAppTriggerVerificationStrength As New CProtocolVerificationStrength
#End Region

#Region "property"

        ''' <summary>
        ''' HTTPトンネリングコマンド送信通信全体のタイムアウト時間
        ''' </summary>
        Public Property HttpTunnelCommTimeout() As CDefineItem
            Get
                Return myHttpTunnelCommTimeout
            End Get
            Set(ByVal value As CDefineItem)
                myHttpTunnelCommTimeout = value
            End Set
        End Property

        ''' <summary>
        ''' デバイス設定時／デバイス状態参照時　機器への設定－応答間のデバイス内部処理タイムアウト時間
        ''' </summary>
        Public Property CommWithDeviceTimeout() As CDefineItem
            Get
                Return myCommWithDeviceTimeout
            End Get
            Set(ByVal value As CDefineItem)
                myCommWithDeviceTimeout = value
            End Set
        End Property

        ''' <summary>
        ''' トンネリング時プロトコル検証強度
        ''' </summary>
        Public Property TunnelVerificationStrength() As CProtocolVerificationStrength
            Get
                ' Returns the stored object itself, so changes made through this reference alter
                ' this instance's tunnelling check items directly.
                Return myTunnelVerificationStrength
            End Get
            Set(ByVal value As CProtocolVerificationStrength)
                ' Any object is accepted without checks; storing Nothing here makes Copy and
                ' Equals throw NullReferenceException when they reach this member.
                myTunnelVerificationStrength = value
            End Set
        End Property

        ''' <summary>
        ''' デバイストリガー時プロトコル検証強度
        ''' </summary>
        Public Property DevTriggerVerificationStrength() As CProtocolVerificationStrength
            Get
                Return myDevTriggerVerificationStrength
            End Get
            Set(ByVal value As CProtocolVerificationStrength)
                myDevTriggerVerificationStrength = value
            End Set
        End Property

        ''' <summary>
        ''' アプリケーショントリガー時プロトコル検証強度
        ''' </summary>
        Public Property AppTriggerVerificationStrength() As CProtocolVerificationStrength
            Get
                Return myAppTriggerVerificationStrength
            End Get
            Set(ByVal value As CProtocolVerificationStrength)
                myAppTriggerVerificationStrength = value
            End Set
        End Property
#End Region

#Region "method"

        ''' <summary>
        ''' メンバー変数をコピーしたクロージャーを返却する
        ''' </summary>
        ''' <returns>コピーしたクロージャー</returns>
        Public Function Copy() As CHttpTunnelSetting
            ' Builds the copy in the function's implicit return variable. Each member's Copy
            ' replaces the default member created by New, and a field left out of this block would
            ' keep that fresh default in the copy instead of the source value.
            Copy = New CHttpTunnelSetting

            With Copy
                .HttpTunnelCommTimeout = Me.HttpTunnelCommTimeout.Copy()
                .CommWithDeviceTimeout = Me.CommWithDeviceTimeout.Copy()
                ' The three verification strength members are separate objects, each copied
                ' through CProtocolVerificationStrength.Copy, which in turn copies its four items.
                .TunnelVerificationStrength = Me.TunnelVerificationStrength.Copy()
                .DevTriggerVerificationStrength = Me.DevTriggerVerificationStrength.Copy()
                .AppTriggerVerificationStrength = Me.AppTriggerVerificationStrength.Copy()
            End With

        End Function

        ''' <summary>
        ''' Targetの内容が自身と等しいか判定します
        ''' </summary>
        ''' <param name="objInfo">比較したいメンバー</param>
        ''' <returns>判定結果</returns>
        Public Function Equals(ByVal objInfo As CHttpTunnelSetting) As Boolean
            ' Members are compared in declaration order and the first mismatch returns False. For
            ' example, if only AppTriggerVerificationStrength differs, the four earlier checks
            ' pass and the last one returns False. objInfo must not be Nothing, or this first
            ' access throws NullReferenceException.
            With objInfo
                If (Me.HttpTunnelCommTimeout.Equals(.HttpTunnelCommTimeout) = False) Then Return False
                If (Me.CommWithDeviceTimeout.Equals(.CommWithDeviceTimeout) = False) Then Return False
                If (Me.TunnelVerificationStrength.Equals(.TunnelVerificationStrength) = False) Then Return False
                If (Me.DevTriggerVerificationStrength.Equals(.DevTriggerVerificationStrength) = False) Then Return False
                If (Me.AppTriggerVerificationStrength.Equals(.AppTriggerVerificationStrength) = False) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
