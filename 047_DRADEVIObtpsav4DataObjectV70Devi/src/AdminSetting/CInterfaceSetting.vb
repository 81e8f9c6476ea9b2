' Aggregates six interface setting objects from the InterfaceSetting namespace, each behind a
' plain read/write property. New gives every member a default instance. Copy builds a new
' CInterfaceSetting from each member's own Copy. Equals compares the members pairwise in the same
' order and returns False at the first mismatch. Both methods dereference every member, so setting
' a property to Nothing makes them throw NullReferenceException.
Namespace AdminSetting
    ''' <summary>
    ''' インターフェイス設定情報
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CInterfaceSetting
        ''' <summary>
        ''' Each of these fields has to appear in New, Copy and Equals; a field left out of one of
        ''' them is either Nothing, not copied or not compared.
        ''' </summary>
        Private myParallel As InterfaceSetting.CParallel
        Private myUSB As InterfaceSetting.CUSB
        Private myIEEE1394 As InterfaceSetting.CIEEE1394
        Private myEthernet As InterfaceSetting.CEthernet
        Private myTokenRing As InterfaceSetting.CTokenRing
        Private myWireless As InterfaceSetting.CWireless

        Public Property Parallel() As InterfaceSetting.CParallel
            Get
                Return myParallel
            End Get
            Set(ByVal Value As InterfaceSetting.CParallel)
                myParallel = Value
            End Set
        End Property

        Public Property USB() As InterfaceSetting.CUSB
            Get
                Return myUSB
            End Get
            Set(ByVal Value As InterfaceSetting.CUSB)
                myUSB = Value
            End Set
        End Property

        Public Property IEEE1394() As InterfaceSetting.CIEEE1394
            Get
                Return myIEEE1394
            End Get
            Set(ByVal Value As InterfaceSetting.CIEEE1394)
                myIEEE1394 = Value
            End Set
        End Property

        Public Property Ethernet() As InterfaceSetting.CEthernet
            Get
                Return myEthernet
            End Get
            Set(ByVal Value As InterfaceSetting.CEthernet)
                myEthernet = Value
            End Set
        End Property

        Public Property TokenRing() As InterfaceSetting.CTokenRing
            Get
                Return myTokenRing
            End Get
            Set(ByVal Value As InterfaceSetting.CTokenRing)
                myTokenRing = Value
            End Set
        End Property

        Public Property Wireless() As InterfaceSetting.CWireless
            Get
                Return myWireless
            End Get
            Set(ByVal Value As InterfaceSetting.CWireless)
                myWireless = Value
            End Set
        End Property

        ''' <summary>
        ''' Default members make Copy and Equals usable straight after construction.
        ''' </summary>
        Public Sub New()
            myParallel = New InterfaceSetting.CParallel
            myUSB = New InterfaceSetting.CUSB
            myIEEE1394 = New InterfaceSetting.CIEEE1394
            myEthernet = New InterfaceSetting.CEthernet
            myTokenRing = New InterfaceSetting.CTokenRing
            myWireless = New InterfaceSetting.CWireless
        End Sub

        Public Function Copy() As CInterfaceSetting
            Dim objCopy As CInterfaceSetting

            ' The defaults that New creates for objCopy are all overwritten by the copies assigned
            ' below.
            objCopy = New CInterfaceSetting
            objCopy.Parallel = Me.Parallel.Copy
            objCopy.USB = Me.USB.Copy
            objCopy.IEEE1394 = Me.IEEE1394.Copy
            objCopy.Ethernet = Me.Ethernet.Copy
            objCopy.TokenRing = Me.TokenRing.Copy
            objCopy.Wireless = Me.Wireless.Copy

            Return objCopy
        End Function

        ''' <summary>
        ''' 1つのオブジェクトのデータが一致しているか確認する
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CInterfaceSetting) As Boolean

            ' objInfo must not be Nothing. For example, if only USB differs, the result is False
            ' after two comparisons, and IEEE1394 through Wireless are not examined.
            If Me.Parallel.Equals(objInfo.Parallel) = False Then
                Return False
            End If
            If Me.USB.Equals(objInfo.USB) = False Then
                Return False
            End If
            If Me.IEEE1394.Equals(objInfo.IEEE1394) = False Then
                Return False
            End If
            If Me.Ethernet.Equals(objInfo.Ethernet) = False Then
                Return False
            End If
            If Me.TokenRing.Equals(objInfo.TokenRing) = False Then
                Return False
            End If
            If Me.Wireless.Equals(objInfo.Wireless) = False Then
                Return False
            End If

            ' Reached only when all six member pairs compared equal.
            Return True

        End Function
    End Class
End Namespace
