' Holds the XMPP connection settings: BOSH port numbers with and without SSL/TLS, the service
' name, port numbers for when BOSH is not used, a certificate verification strength object, a
' service notification interval, a timeout and a retry count. All nine members are created with
' the instance, eight as CDefineItem and one as CProtocolVerificationStrength. Copy and Equals
' handle the nine members in declaration order, delegating to each member's own method, so the
' verification strength object is copied and compared through its four check items.
' CProtocolSetting calls both methods when it copies or compares its whole tree.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects.Defines
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects.Defines.Parameter

Namespace Define.Objects.DeviceInfoDetail.Parameter.CloudConnection


    ''' <summary>
    ''' ＸＭＰＰ設定
    ''' </summary>
    Public Class CXmppSetting

#Region "field"

        ''' <summary>
        ''' BOSHコムポート番号
        ''' </summary>
        Private myBoshCommPortNumber As New CDefineItem
        ''' <summary>
        ''' SSL/TLS counterpart of the BOSH port item, kept as a separate CDefineItem so it is
        ''' copied and compared independently of the plain BOSH port.
        ''' </summary>
        Private myBoshCommPortNumberSsl As New CDefineItem

        ''' <summary>
        ''' サービス名称
        ''' </summary>
        Private myServiceName As New CDefineItem

        ''' <summary>
        ''' ポート番号(Bosh未使用時)
        ''' </summary>
        Private myPortNumberBoshNotUsed As New CDefineItem
        ''' <summary>
        ''' Separate port item alongside PortNumberBoshNotUsed, created with the instance and copied
        ''' and compared on its own.
        ''' </summary>
        Private myPortNumberBoshNotUseSslMode As New CDefineItem

        ''' <summary>
        ''' 証明書失効確認強度
        ''' </summary>
        Private myCertificateVerificationStrength As New CProtocolVerificationStrength

        ''' <summary>
        ''' サービス状態通知間隔
        ''' </summary>
        Private myServiceNotificationInterval As New CDefineItem

        ''' <summary>
        ''' タイムアウト時間
        ''' </summary>
        Private myTimeoutPeriod As New CDefineItem

        ''' <summary>
        ''' 再試行回数
        ''' </summary>
        Private myNumberOfRetries As New CDefineItem

#End Region

#Region "property"

        ''' <summary>
        ''' BOSHコムポート番号
        ''' </summary>
        Public Property BoshCommPortNumber() As CDefineItem
            Get
                Return myBoshCommPortNumber
            End Get
            Set(ByVal value As CDefineItem)
                myBoshCommPortNumber = value
            End Set
        End Property 'BoshCommPortNumber()

        ''' <summary>
        ''' Like the other properties, it stores and returns the item object itself without checks,
        ''' so Nothing assigned here surfaces later as a NullReferenceException in Copy or Equals.
        ''' </summary>
        Public Property BoshCommPortNumberSsl() As CDefineItem
            Get
                Return myBoshCommPortNumberSsl
            End Get
            Set(ByVal value As CDefineItem)
                myBoshCommPortNumberSsl = value
            End Set
        End Property 'BOSHのポート番号(SSL/TLS)

        ''' <summary>
        ''' サービス名称
        ''' </summary>
        Public Property ServiceName() As CDefineItem
            Get
                Return myServiceName
            End Get
            Set(ByVal value As CDefineItem)
                myServiceName = value
            End Set
        End Property

        ''' <summary>
        ''' ポート番号(Bosh未使用時)
        ''' </summary>
        Public Property PortNumberBoshNotUsed() As CDefineItem
            Get
                Return myPortNumberBoshNotUsed
            End Get
            Set(ByVal value As CDefineItem)
                myPortNumberBoshNotUsed = value
            End Set
        End Property

        Public Property PortNumberBoshNotUseSslMode() As CDefineItem
            Get
                Return myPortNumberBoshNotUseSslMode
            End Get
            Set(ByVal value As CDefineItem)
                myPortNumberBoshNotUseSslMode = value
            End Set
        End Property 'BoshCommPortNumberSslを使用しない通信を行う場合のポート番号

        ''' <summary>
        ''' 証明書失効確認強度
        ''' </summary>
        Public Property CertificateVerificationStrength() As CProtocolVerificationStrength
            Get
                ' Returns the nested verification strength object itself, so changing its items
                ' through this reference changes this XMPP setting in place.
                Return myCertificateVerificationStrength
            End Get
            Set(ByVal value As CProtocolVerificationStrength)
                myCertificateVerificationStrength = value
            End Set
        End Property

        ''' <summary>
        ''' サービス状態通知間隔
        ''' </summary>
        Public Property ServiceNotificationInterval() As CDefineItem
            Get
                Return myServiceNotificationInterval
            End Get
            Set(ByVal value As CDefineItem)
                myServiceNotificationInterval = value
            End Set
        End Property

        ''' <summary>
        ''' タイムアウト時間
        ''' </summary>
        Public Property TimeoutPeriod() As CDefineItem
            Get
                Return myTimeoutPeriod
            End Get
            Set(ByVal value As CDefineItem)
                myTimeoutPeriod = value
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
        Public Function Copy() As CXmppSetting
            ' The function name is the return variable, and the With block replaces each of the
            ' nine default members created by New with a copy of the source member.
            Copy = New CXmppSetting

            With Copy
                .BoshCommPortNumber = Me.BoshCommPortNumber.Copy()
                .BoshCommPortNumberSsl = Me.BoshCommPortNumberSsl.Copy() 'BOSHのポート番号(SSL/TLS)
                .ServiceName = Me.ServiceName.Copy()
                .PortNumberBoshNotUsed = Me.PortNumberBoshNotUsed.Copy()
                .PortNumberBoshNotUseSslMode = Me.PortNumberBoshNotUseSslMode.Copy()  'BoshCommPortNumberSslを使用しない通信を行う場合のポート番号
                ' This member is copied through CProtocolVerificationStrength.Copy, which copies
                ' its four check items in turn.
                .CertificateVerificationStrength = Me.CertificateVerificationStrength.Copy()
                .ServiceNotificationInterval = Me.ServiceNotificationInterval.Copy()
                .TimeoutPeriod = Me.TimeoutPeriod.Copy()
                ' A field added to the class but not listed here would keep the fresh default from
                ' New in the copy rather than the source value.
                .NumberOfRetries = Me.NumberOfRetries.Copy()
            End With

        End Function

        ''' <summary>
        ''' Targetの内容が自身と等しいか判定します
        ''' </summary>
        ''' <param name="objInfo">比較したいメンバー</param>
        ''' <returns>判定結果</returns>
        Public Function Equals(ByVal objInfo As CXmppSetting) As Boolean
            With objInfo
                ' Checks run in declaration order and stop at the first mismatch. For example, if
                ' only TimeoutPeriod differs, the first seven checks pass and the eighth returns
                ' False, leaving NumberOfRetries uncompared. objInfo must not be Nothing.
                If (Me.BoshCommPortNumber.Equals(.BoshCommPortNumber) = False) Then Return False
                If (Me.BoshCommPortNumberSsl.Equals(.BoshCommPortNumberSsl) = False) Then Return False
                If (Me.ServiceName.Equals(.ServiceName) = False) Then Return False
                If (Me.PortNumberBoshNotUsed.Equals(.PortNumberBoshNotUsed) = False) Then Return False
                If (Me.PortNumberBoshNotUseSslMode.Equals(.PortNumberBoshNotUseSslMode) = False) Then Return False
                ' Compares the nested verification strength through its own Equals, which checks
                ' its four items.
                If (Me.CertificateVerificationStrength.Equals(.CertificateVerificationStrength) = False) Then Return False
                If (Me.ServiceNotificationInterval.Equals(.ServiceNotificationInterval) = False) Then Return False
                If (Me.TimeoutPeriod.Equals(.TimeoutPeriod) = False) Then Return False
                If (Me.NumberOfRetries.Equals(.NumberOfRetries) = False) Then Return False
            End With
            ' Reached only when all nine members have compared equal.
            Return True
        End Function
#End Region

    End Class 'CXmppSetting

End Namespace 'DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Objects.DeviceInfoDetail.Parameter.CloudConnection
