' Groups a device's six interface settings (parallel, USB, IEEE 1394, Ethernet, token ring and
' wireless) as sub-objects that are created with the instance and exposed through get/set
' properties. Copy fills a new instance with each sub-setting's own Copy result. Equals compares
' the same six in the same order through their Equals and returns False at the first difference.
' Both methods read every property of this instance, so none of them may be left as Nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.InterfaceSetting
Namespace AdminSetting
	''' <summary>デバイスのインターフェース設定情報クラス</summary>
    Public Class CInterfaceSetting
        ''' <summary>パラレル設定</summary>
        Private myParallel As New CParallel
        ''' <summary>パラレル設定</summary>
        Public Property Parallel() As CParallel
            Get
                ' The field is created at its declaration, so this getter returns Nothing only
                ' after the setter has been given Nothing.
                Return myParallel
            End Get
            Set(ByVal Value As CParallel)
                myParallel = Value
            End Set
        End Property

        ''' <summary>USB設定</summary>
        Private myUSB As New CUSB
        ''' <summary>USB設定</summary>
        Public Property USB() As CUSB
            Get
                Return myUSB
            End Get
            Set(ByVal Value As CUSB)
                myUSB = Value
            End Set
        End Property

        ''' <summary>IEEE1394設定</summary>
        Private myIEEE1394 As New CIEEE1394
        ''' <summary>IEEE1394設定</summary>
        Public Property IEEE1394() As CIEEE1394
            Get
                Return myIEEE1394
            End Get
            Set(ByVal Value As CIEEE1394)
                myIEEE1394 = Value
            End Set
        End Property

        ''' <summary>イーサネット設定</summary>
        Private myEthernet As New CEthernet
        ''' <summary>イーサネット設定</summary>
        Public Property Ethernet() As CEthernet
            Get
                Return myEthernet
            End Get
            Set(ByVal Value As CEthernet)
                myEthernet = Value
            End Set
        End Property

        ''' <summary>トークンリング設定</summary>
        Private myTokenRing As New CTokenRing
        ''' <summary>トークンリング設定</summary>
        Public Property TokenRing() As CTokenRing
            Get
                Return myTokenRing
            End Get
            Set(ByVal Value As CTokenRing)
                myTokenRing = Value
            End Set
        End Property

        ''' <summary>ワイヤレス設定</summary>
        Private myWireless As New CWireless
        ''' <summary>ワイヤレス設定</summary>
        Public Property Wireless() As CWireless
            Get
                Return myWireless
            End Get
            Set(ByVal Value As CWireless)
                myWireless = Value
            End Set
        End Property

        ''' <summary>コピーする</summary>
        Public Function Copy() As CInterfaceSetting
            ' All of the new instance's own defaults are overwritten by the six assignments below.
            Dim objInfo As New CInterfaceSetting

            With objInfo
                .Parallel = Parallel.Copy
                .USB = USB.Copy
                .IEEE1394 = IEEE1394.Copy
                .Ethernet = Ethernet.Copy
                .TokenRing = TokenRing.Copy
                .Wireless = Wireless.Copy
            End With

            Return objInfo
        End Function

        ''' <summary>比較する</summary>
        ''' <param name="objInfo">インターフェース設定項目</param>
        Public Function Equals(ByVal objInfo As CInterfaceSetting) As Boolean
            ' An objInfo of Nothing throws on the first property read; otherwise the checks stop
            ' at the first mismatch, so differing USB settings return False before IEEE1394 is
            ' looked at.
            With objInfo
                If Parallel.Equals(.Parallel) = False Then Return False
                If USB.Equals(.USB) = False Then Return False
                If IEEE1394.Equals(.IEEE1394) = False Then Return False
                If Ethernet.Equals(.Ethernet) = False Then Return False
                If TokenRing.Equals(.TokenRing) = False Then Return False
                If Wireless.Equals(.Wireless) = False Then Return False
            End With
            ' Reached only when all six sub-settings compare equal; an interface property added
            ' later must be listed both here and in Copy.
            Return True
        End Function

    End Class
End Namespace
