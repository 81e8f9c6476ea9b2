' Groups the device's interface settings as six objects, one each for parallel, USB, IEEE 1394,
' Ethernet, token ring and wireless. The constructor fills every member with a new default object.
' Copy builds a fresh instance and overwrites each member with that member's Copy. Equals compares
' the six members in order and returns False at the first one whose own Equals fails.
Option Explicit On 
Option Strict On

Namespace AdminSetting
    ''' <summary>
    ''' Interface setting 
    ''' </summary>
    Public Class CInterfaceSetting
        ''' <summary>Parallel</summary>
        Private myParallel As InterfaceSetting.CParallel
        ''' <summary>Parallel</summary>
        Public Property Parallel() As InterfaceSetting.CParallel
            Get
                Return myParallel
            End Get
            Set(ByVal Value As InterfaceSetting.CParallel)
                ' As with the other five setters, the value is stored as given with no check for
                ' Nothing, while Copy and Equals call methods on each member directly.
                myParallel = Value
            End Set
        End Property
        ''' <summary>USB</summary>
        Private myUSB As InterfaceSetting.CUSB
        ''' <summary>USB</summary>
        Public Property USB() As InterfaceSetting.CUSB
            Get
                Return myUSB
            End Get
            Set(ByVal Value As InterfaceSetting.CUSB)
                myUSB = Value
            End Set
        End Property
        ''' <summary>IEEE1394</summary>
        Private myIEEE1394 As InterfaceSetting.CIEEE1394
        ''' <summary>IEEE1394</summary>
        Public Property IEEE1394() As InterfaceSetting.CIEEE1394
            Get
                Return myIEEE1394
            End Get
            Set(ByVal Value As InterfaceSetting.CIEEE1394)
                myIEEE1394 = Value
            End Set
        End Property
        ''' <summary>Ethernet</summary>
        Private myEthernet As InterfaceSetting.CEthernet
        ''' <summary>Ethernet</summary>
        Public Property Ethernet() As InterfaceSetting.CEthernet
            Get
                Return myEthernet
            End Get
            Set(ByVal Value As InterfaceSetting.CEthernet)
                myEthernet = Value
            End Set
        End Property
        ''' <summary>TokenRing</summary>
        Private myTokenRing As InterfaceSetting.CTokenRing
        ''' <summary>TokenRing</summary>
        Public Property TokenRing() As InterfaceSetting.CTokenRing
            Get
                Return myTokenRing
            End Get
            Set(ByVal Value As InterfaceSetting.CTokenRing)
                myTokenRing = Value
            End Set
        End Property
        ''' <summary>Wireless</summary>
        Private myWireless As InterfaceSetting.CWireless
        ''' <summary>Wireless</summary>
        Public Property Wireless() As InterfaceSetting.CWireless
            Get
                Return myWireless
            End Get
            Set(ByVal Value As InterfaceSetting.CWireless)
                myWireless = Value
            End Set
        End Property

        ''' <summary>
        '''   Constructor
        ''' </summary>
        Public Sub New()
            ' Every member is created here, so a new instance, including the one Copy builds,
            ' starts with all six members assigned.
            myParallel = New InterfaceSetting.CParallel()
            myUSB = New InterfaceSetting.CUSB()
            myIEEE1394 = New InterfaceSetting.CIEEE1394()
            myEthernet = New InterfaceSetting.CEthernet()
            myTokenRing = New InterfaceSetting.CTokenRing()
            myWireless = New InterfaceSetting.CWireless()
        End Sub

        ''' <summary>
        '''  Object copy and return new object
        ''' </summary>
        ''' <returns name="objInfo">Copy object</returns>
        Public Function Copy() As CInterfaceSetting
            ' objInfo's six default members are placeholders that the lines below replace with
            ' copies of this instance's members.
            Dim objInfo As New CInterfaceSetting()
            With objInfo
                ' Dotted names are objInfo's members and bare names are this instance's; each
                ' member's own Copy decides how deep the copy goes.
                .Parallel = Parallel.Copy
                .USB = USB.Copy
                .IEEE1394 = IEEE1394.Copy
                .Ethernet = Ethernet.Copy
                .TokenRing = TokenRing.Copy
                .Wireless = Wireless.Copy
            End With

            Return objInfo
        End Function

        ''' <summary>
        '''   Equals
        ''' </summary>
        ''' <param name="objInfo">Compare object</param>
        ''' <returns>
        ''' <para>True:equals</para>
        ''' <para>False:not equals</para>
        ''' </returns>
        Public Overloads Function Equals(ByVal objInfo As CInterfaceSetting) As Boolean
            ' The method is declared Overloads, not Overrides, so it runs only for an argument
            ' typed as CInterfaceSetting. objInfo is read at once and must hold an object.
            With objInfo
                ' Worked case: if only USB differs, Parallel passes and USB returns False, so
                ' IEEE1394, Ethernet, TokenRing and Wireless are never compared.
                If Not Parallel.Equals(.Parallel) Then
                    Return False
                End If

                If Not USB.Equals(.USB) Then
                    Return False
                End If

                If Not IEEE1394.Equals(.IEEE1394) Then
                    Return False
                End If

                If Not Ethernet.Equals(.Ethernet) Then
                    Return False
                End If

                If Not TokenRing.Equals(.TokenRing) Then
                    Return False
                End If

                If Not Wireless.Equals(.Wireless) Then
                    Return False
                End If
            End With
            ' Reached only after all six members compared equal.
            Return True
        End Function

    End Class

End Namespace
