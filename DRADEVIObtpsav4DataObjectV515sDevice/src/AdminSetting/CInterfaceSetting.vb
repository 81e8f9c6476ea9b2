' Bundles six interface setting objects so they can be duplicated and compared as one value. Every
' slot begins as a fresh default instance, and its property passes references in and out without
' copying. Copy builds a new bundle from each slot's own Copy, and Equals checks the slots in
' declaration order, returning at the first mismatch.
Namespace AdminSetting
    ''' <summary>
    ''' 本体機が持つ全てのFIXED値をセットに返してください。
    ''' </summary>
    Public Class CInterfaceSetting

#Region "メンバ変数定義"

        ''' <summary>
        ''' All six slots are created by these initialisers, so Copy and Equals can run on a new
        ''' bundle at once; only a setter given Nothing can leave a slot empty.
        ''' </summary>
        Private myParallel As New InterfaceSetting.CParallel
        Private myUSB As New InterfaceSetting.CUSB
        Private myIEEE1394 As New InterfaceSetting.CIEEE1394
        Private myEthernet As New InterfaceSetting.CEthernet
        Private myTokenRing As New InterfaceSetting.CTokenRing
        Private myWireless As New InterfaceSetting.CWireless

#End Region

#Region "プロパティ定義"

        ''' <summary>
        ''' The getter hands back the stored object itself, and the setter keeps the reference it is
        ''' given, so the bundle and the caller share that child afterwards.
        ''' </summary>
        Public Property Parallel() As InterfaceSetting.CParallel
            Get
                Return myParallel
            End Get
            Set(ByVal value As InterfaceSetting.CParallel)
                myParallel = value
            End Set
        End Property
        Public Property USB() As InterfaceSetting.CUSB
            Get
                Return myUSB
            End Get
            Set(ByVal value As InterfaceSetting.CUSB)
                myUSB = value
            End Set
        End Property
        Public Property IEEE1394() As InterfaceSetting.CIEEE1394
            Get
                Return myIEEE1394
            End Get
            Set(ByVal value As InterfaceSetting.CIEEE1394)
                myIEEE1394 = value
            End Set
        End Property
        Public Property Ethernet() As InterfaceSetting.CEthernet
            Get
                Return myEthernet
            End Get
            Set(ByVal value As InterfaceSetting.CEthernet)
                myEthernet = value
            End Set
        End Property
        Public Property TokenRing() As InterfaceSetting.CTokenRing
            Get
                Return myTokenRing
            End Get
            Set(ByVal value As InterfaceSetting.CTokenRing)
                myTokenRing = value
            End Set
        End Property
        Public Property Wireless() As InterfaceSetting.CWireless
            Get
                Return myWireless
            End Get
            Set(ByVal value As InterfaceSetting.CWireless)
                myWireless = value
            End Set
        End Property
#End Region

#Region "コンストラクタ"

        Public Sub New()
            MyBase.New()
        End Sub

#End Region

#Region "状態コピー"

        ''' <summary>
        ''' オブジェクト完全コピー
        ''' </summary>
        ''' <returns>コピーされたオブジェクト</returns>
        Public Function Copy() As CInterfaceSetting

            ' Each assignment below replaces one of the new bundle's default children; an empty
            ' slot in Me throws NullReferenceException at its Copy call, and nothing is returned.
            Dim objInfo As New CInterfaceSetting
            With objInfo
                .Parallel = Me.Parallel.Copy()
                .USB = Me.USB.Copy()
                .IEEE1394 = Me.IEEE1394.Copy()
                .Ethernet = Me.Ethernet.Copy()
                .TokenRing = Me.TokenRing.Copy()
                .Wireless = Me.Wireless.Copy()
            End With

            Return objInfo
        End Function
#End Region

#Region "状態比較"

        ''' <summary>
        ''' オブジェクト状態を比較する
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True:一致 / False:不一致</returns>
        Public Function Equals(ByVal objInfo As CInterfaceSetting) As Boolean

            With objInfo
                ' A difference in Parallel returns False after one call, while a difference only
                ' in Wireless costs five matching checks first; passing Nothing throws here.
                If Me.Parallel.Equals(.Parallel) = False Then Return False
                If Me.USB.Equals(.USB) = False Then Return False
                If Me.IEEE1394.Equals(.IEEE1394) = False Then Return False
                If Me.Ethernet.Equals(.Ethernet) = False Then Return False
                If Me.TokenRing.Equals(.TokenRing) = False Then Return False
                If Me.Wireless.Equals(.Wireless) = False Then Return False
            End With

            ' Reached only after every one of the six children has reported a match through its
            ' own Equals.
            Return True
        End Function
#End Region


    End Class
End Namespace
