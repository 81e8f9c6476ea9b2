Option Explicit On


Namespace AdminSetting
    ''' <summary>
    ''' CInterfaceSettingのクラス定義
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CInterfaceSetting

        ''' <summary>
        ''' Parallel 情報保持
        ''' </summary>
        ''' <remarks></remarks>
        Private myParallel As New InterfaceSetting.CParallel
        ''' <summary>
        ''' Parallel の設定情報を取得,設定します。
        ''' </summary>
        ''' <value>設定情報</value>
        ''' <returns>Parallel の設定情報</returns>
        ''' <remarks></remarks>
        Public Property Parallel() As InterfaceSetting.CParallel
            Get
                ' The field starts as a new InterfaceSetting.CParallel, so it is never Nothing
                ' unless the setter is given Nothing. Copy and Equals rely on all six parts being
                ' set.
                Return myParallel
            End Get
            Set(ByVal value As InterfaceSetting.CParallel)
                myParallel = value
            End Set
        End Property

        ''' <summary>
        ''' USB 情報保持
        ''' </summary>
        ''' <remarks></remarks>
        Private myUSB As New InterfaceSetting.CUSB
        ''' <summary>
        ''' USB の設定情報を取得,設定します。
        ''' </summary>
        ''' <value>設定情報</value>
        ''' <returns>USB の設定情報</returns>
        ''' <remarks></remarks>
        Public Property USB() As InterfaceSetting.CUSB
            Get
                Return myUSB
            End Get
            Set(ByVal value As InterfaceSetting.CUSB)
                myUSB = value
            End Set
        End Property

        ''' <summary>
        ''' IEEE1394 情報保持
        ''' </summary>
        ''' <remarks></remarks>
        Private myIEEE1394 As New InterfaceSetting.CIEEE1394
        ''' <summary>
        ''' IEEE1394 の設定情報を取得,設定します。
        ''' </summary>
        ''' <value>設定情報</value>
        ''' <returns>IEEE1394 の設定情報</returns>
        ''' <remarks></remarks>
        Public Property IEEE1394() As InterfaceSetting.CIEEE1394
            Get
                Return myIEEE1394
            End Get
            Set(ByVal value As InterfaceSetting.CIEEE1394)
                myIEEE1394 = value
            End Set
        End Property

        ''' <summary>
        ''' Ethernet 情報保持
        ''' </summary>
        ''' <remarks></remarks>
        Private myEthernet As New InterfaceSetting.CEthernet
        ''' <summary>
        ''' Ethernet の設定情報を取得,設定します。
        ''' </summary>
        ''' <value>設定情報</value>
        ''' <returns>Ethernet の設定情報</returns>
        ''' <remarks></remarks>
        Public Property Ethernet() As InterfaceSetting.CEthernet
            Get
                Return myEthernet
            End Get
            Set(ByVal value As InterfaceSetting.CEthernet)
                myEthernet = value
            End Set
        End Property

        ''' <summary>
        ''' TokenRing 情報保持
        ''' </summary>
        ''' <remarks></remarks>
        Private myTokenRing As New InterfaceSetting.CTokenRing
        ''' <summary>
        ''' TokenRing の設定情報を取得,設定します。
        ''' </summary>
        ''' <value>設定情報</value>
        ''' <returns>TokenRing の設定情報</returns>
        ''' <remarks></remarks>
        Public Property TokenRing() As InterfaceSetting.CTokenRing
            Get
                Return myTokenRing
            End Get
            Set(ByVal value As InterfaceSetting.CTokenRing)
                myTokenRing = value
            End Set
        End Property

        ''' <summary>
        ''' Wireless 情報保持
        ''' </summary>
        ''' <remarks></remarks>
        Private myWireless As New InterfaceSetting.CWireless
        ''' <summary>
        ''' Wireless の設定情報を取得,設定します。
        ''' </summary>
        ''' <value>設定情報</value>
        ''' <returns>Wireless の設定情報</returns>
        ''' <remarks></remarks>
        Public Property Wireless() As InterfaceSetting.CWireless
            Get
                Return myWireless
            End Get
            Set(ByVal value As InterfaceSetting.CWireless)
                myWireless = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' オブジェクトの複製
        ''' </summary>
        ''' <returns>複製したオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CInterfaceSetting
            ' The new object starts with default parts, and the lines below replace each one with
            ' that part's Copy result. A property not listed here keeps its fresh default in the
            ' copy. Every part of Me must be set, or this throws a NullReferenceException.
            Dim objCopy As New CInterfaceSetting
            With objCopy
                .Parallel = Me.Parallel.Copy
                .USB = Me.USB.Copy
                .IEEE1394 = Me.IEEE1394.Copy
                .Ethernet = Me.Ethernet.Copy
                .TokenRing = Me.TokenRing.Copy
                .Wireless = Me.Wireless.Copy
            End With
            Return objCopy
        End Function


        ''' <summary>
        ''' オブジェクトの比較
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>True:一致　False:不一致</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CInterfaceSetting) As Boolean

            ' This is an overload, not an override of Object.Equals(Object), so comparisons made
            ' through an Object reference do not come here. objInfo must not be Nothing. The first
            ' part that differs returns False, and the later parts are then not compared.
            With objInfo
                If Not Me.Parallel.Equals(.Parallel) Then Return False
                If Not Me.USB.Equals(.USB) Then Return False
                If Not Me.IEEE1394.Equals(.IEEE1394) Then Return False
                If Not Me.Ethernet.Equals(.Ethernet) Then Return False
                If Not Me.TokenRing.Equals(.TokenRing) Then Return False
                If Not Me.Wireless.Equals(.Wireless) Then Return False

                ' A property missing from the checks above is ignored, so objects that differ only
                ' in that property compare equal.
                Return True
            End With
        End Function

    End Class
End Namespace
