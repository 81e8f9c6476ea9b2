' Groups six connection interface settings into one container. Each is held in a private field
' created by its initializer and exposed through a plain read/write property. Copy builds a new
' container from each child's own Copy, and Equals compares the children one by one in the same
' order, returning False at the first mismatch.
Option Explicit On
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.InterfaceSetting

Namespace AdminSetting

    ''' <summary>InterfaceSettingタグ</summary>
    Public Class CInterfaceSetting

        ''' <summary>Parallel</summary>
        Public Property Parallel() As CParallel
            Set(ByVal value As CParallel)
                myParallel = value
            End Set
            Get
                Return myParallel
            End Get
        End Property

        ''' <summary>USB</summary>
        Public Property USB() As CUSB
            Set(ByVal value As CUSB)
                myUSB = value
            End Set
            Get
                Return myUSB
            End Get
        End Property

        ''' <summary>IEEE1394</summary>
        Public Property IEEE1394() As CIEEE1394
            Set(ByVal value As CIEEE1394)
                myIEEE1394 = value
            End Set
            Get
                Return myIEEE1394
            End Get
        End Property

        ''' <summary>Ethernet</summary>
        Public Property Ethernet() As CEthernet
            Set(ByVal value As CEthernet)
                myEthernet = value
            End Set
            Get
                Return myEthernet
            End Get
        End Property

        ''' <summary>TokenRing</summary>
        Public Property TokenRing() As CTokenRing
            Set(ByVal value As CTokenRing)
                myTokenRing = value
            End Set
            Get
                Return myTokenRing
            End Get
        End Property

        ''' <summary>Wireless</summary>
        Public Property Wireless() As CWireless
            Set(ByVal value As CWireless)
                myWireless = value
            End Set
            Get
                Return myWireless
            End Get
        End Property

        ''' <summary>
        ''' The initializers give every new instance a default child for each interface, so Copy and
        ''' Equals can call into each one directly. If a setter has stored Nothing, those calls
        ''' throw instead.
        ''' </summary>
        Private myParallel As New CParallel
        Private myUSB As New CUSB
        Private myIEEE1394 As New CIEEE1394
        Private myEthernet As New CEthernet
        Private myTokenRing As New CTokenRing
        Private myWireless As New CWireless

        ''' <summary>
        ''' コピー用メソッド
        ''' </summary>
        ''' <returns>複製クラス</returns>
        ''' <remarks>複製クラス</remarks>
        Public Function Copy() As CInterfaceSetting
            ' The new container starts with its own default children, which the assignments below
            ' overwrite with the results of each child's Copy. How deep that copy goes depends on
            ' those methods.
            Dim retVal As New CInterfaceSetting
            With retVal
                .Parallel = Me.Parallel.Copy
                .USB = Me.USB.Copy
                .IEEE1394 = Me.IEEE1394.Copy
                .Ethernet = Me.Ethernet.Copy
                .TokenRing = Me.TokenRing.Copy
                .Wireless = Me.Wireless.Copy
            End With
            Return retVal
        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        ''' <returns>True:同値 False:異値</returns>
        ''' <remarks>テストデータと期待値の比較</remarks>
        Public Overloads Function Equals(ByVal objInfo As CInterfaceSetting) As Boolean

            ' A Nothing argument throws NullReferenceException at the first member access instead
            ' of returning False. Because this is a typed Overloads, Object.Equals(Object) is left
            ' as inherited and is not affected.
            With objInfo
                If Not (Me.Parallel.Equals(.Parallel)) Then Return False
                If Not (Me.USB.Equals(.USB)) Then Return False
                If Not (Me.IEEE1394.Equals(.IEEE1394)) Then Return False
                If Not (Me.Ethernet.Equals(.Ethernet)) Then Return False
                If Not (Me.TokenRing.Equals(.TokenRing)) Then Return False
                If Not (Me.Wireless.Equals(.Wireless)) Then Return False
            End With
            Return True

        End Function

    End Class

End Namespace
