' Collects a device's interface settings for parallel, USB, IEEE1394, Ethernet, token ring and
' wireless, each held as its own sub-setting object that starts as a new default instance. Copy
' makes a new CInterfaceSetting and swaps each of the six for the sub-setting's Copy result. The
' typed Equals checks the same six in field order and stops with False at the first one that
' differs.
Namespace AdminSetting
Public Class CInterfaceSetting
#Region "Member"
    ''' <summary>
    ''' The types come from the InterfaceSetting namespace under AdminSetting. Every instance
    ''' creates its own six defaults, so a new object can be copied or compared without setting
    ''' anything.
    ''' </summary>
    Private myParallel As New InterfaceSetting.CParallel
    Private myUSB As New InterfaceSetting.CUSB
    Private myIEEE1394 As New InterfaceSetting.CIEEE1394
    Private myEthernet As New InterfaceSetting.CEthernet
    Private myTokenRing As New InterfaceSetting.CTokenRing
    Private myWireless As New InterfaceSetting.CWireless

#End Region

#Region "Interface"
    ''' <summary>
    '''パラレル情報を取得または設定します
    '''</summary>
    Public Property Parallel() As InterfaceSetting.CParallel
        Get
            Return myParallel
        End Get
        Set(ByVal Value As InterfaceSetting.CParallel)
            myParallel = Value
        End Set
    End Property

    ''' <summary>
    '''USB 情報を取得または設定します
    '''</summary>
    Public Property USB() As InterfaceSetting.CUSB
        Get
            Return myUSB
        End Get
        Set(ByVal Value As InterfaceSetting.CUSB)
            myUSB = Value
        End Set
    End Property

    ''' <summary>
    '''IEEE1394 情報を取得または設定します
    '''</summary>
    Public Property IEEE1394() As InterfaceSetting.CIEEE1394
        Get
            Return myIEEE1394
        End Get
        Set(ByVal Value As InterfaceSetting.CIEEE1394)
            myIEEE1394 = Value
        End Set
    End Property

    ''' <summary>
    '''Ethernet 情報を取得または設定します
    '''</summary>
    Public Property Ethernet() As InterfaceSetting.CEthernet
        Get
            Return myEthernet
        End Get
        Set(ByVal Value As InterfaceSetting.CEthernet)
            myEthernet = Value
        End Set
    End Property

    ''' <summary>
    '''トークンリング情報を取得または設定します
    '''</summary>
    Public Property TokenRing() As InterfaceSetting.CTokenRing
        Get
            Return myTokenRing
        End Get
        Set(ByVal Value As InterfaceSetting.CTokenRing)
            myTokenRing = Value
        End Set
    End Property

    ''' <summary>
    '''無線LAN情報を取得または設定します
    '''</summary>
    Public Property Wireless() As InterfaceSetting.CWireless
        Get
            Return myWireless
        End Get
        Set(ByVal Value As InterfaceSetting.CWireless)
            myWireless = Value
        End Set
    End Property
#End Region

#Region "Method"
    ''' <summary>
    ''' The six Copy results go in through the public setters; a member missing here would keep the
    ''' new object's default, and a property holding Nothing makes its .Copy call throw.
    ''' </summary>
    Public Function Copy() As CInterfaceSetting
        Dim myObj As New CInterfaceSetting
        With myObj
            .Parallel = Me.Parallel.Copy
            .USB = Me.USB.Copy
            .IEEE1394 = Me.IEEE1394.Copy
            .Ethernet = Me.Ethernet.Copy
            .TokenRing = Me.TokenRing.Copy
            .Wireless = Me.Wireless.Copy
        End With
        Return myObj
    End Function

    ''' <summary>
    ''' Overloads leaves the inherited Object.Equals(Object) in place, so code comparing through an
    ''' Object reference still gets reference equality rather than this field-by-field check.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CInterfaceSetting) As Boolean
        ' objInfo has to be non-Nothing, because reading .Parallel from it would throw before any
        ' check runs.
        With objInfo
            ' Example: if only USB differs, the Parallel check passes and the second check returns
            ' False without looking at the remaining four.
            If Not Me.Parallel.Equals(.Parallel) Then
                Return False
            End If
            If Not Me.USB.Equals(.USB) Then
                Return False
            End If
            If Not Me.IEEE1394.Equals(.IEEE1394) Then
                Return False
            End If
            If Not Me.Ethernet.Equals(.Ethernet) Then
                Return False
            End If
            If Not Me.TokenRing.Equals(.TokenRing) Then
                Return False
            End If
            If Not Me.Wireless.Equals(.Wireless) Then
                Return False
            End If
        End With
        ' Returned only when every one of the six sub-settings matched.
        Return True
    End Function
#End Region

End Class
End Namespace
