' Holds six interface configuration groups from the InterfaceSetting namespace: parallel, USB,
' IEEE 1394, Ethernet, token ring and wireless. Each is an eagerly created field behind a
' read/write property. Copy builds a new container and fills it with each group's own Copy result.
' Equals compares the groups in the same order through their own Equals and stops at the first
' difference. A group set to Nothing on the object being copied or compared makes Copy or Equals
' throw when it is reached.
Namespace AdminSetting
    Public Class CInterfaceSetting

        ''' <summary>
        ''' Inline New means a freshly built container never returns Nothing from a getter until a
        ''' setter stores Nothing.
        ''' </summary>
        Private myParallel As New InterfaceSetting.CParallel
        Private myUSB As New InterfaceSetting.CUSB
        Private myIEEE1394 As New InterfaceSetting.CIEEE1394
        Private myEthernet As New InterfaceSetting.CEthernet
        Private myTokenRing As New InterfaceSetting.CTokenRing
        Private myWireless As New InterfaceSetting.CWireless

        Property Parallel() As InterfaceSetting.CParallel
            Get
                Return myParallel
            End Get
            Set(ByVal Value As InterfaceSetting.CParallel)
                myParallel = Value
            End Set
        End Property

        Property USB() As InterfaceSetting.CUSB
            Get
                Return myUSB
            End Get
            Set(ByVal Value As InterfaceSetting.CUSB)
                myUSB = Value
            End Set
        End Property

        Property IEEE1394() As InterfaceSetting.CIEEE1394
            Get
                Return myIEEE1394
            End Get
            Set(ByVal Value As InterfaceSetting.CIEEE1394)
                myIEEE1394 = Value
            End Set
        End Property

        Property Ethernet() As InterfaceSetting.CEthernet
            Get
                Return myEthernet
            End Get
            Set(ByVal Value As InterfaceSetting.CEthernet)
                myEthernet = Value
            End Set
        End Property

        Property TokenRing() As InterfaceSetting.CTokenRing
            Get
                Return myTokenRing
            End Get
            Set(ByVal Value As InterfaceSetting.CTokenRing)
                myTokenRing = Value
            End Set
        End Property

        Property Wireless() As InterfaceSetting.CWireless
            Get
                Return myWireless
            End Get
            Set(ByVal Value As InterfaceSetting.CWireless)
                myWireless = Value
            End Set
        End Property

        Public Sub New()
            'Do Nothing
        End Sub

        ''' <summary>
        ''' The defaults created by New are replaced group by group, so the clone's depth depends on
        ''' each group's own Copy.
        ''' </summary>
        Public Function Copy() As CInterfaceSetting
            Dim objInfo As New CInterfaceSetting

            objInfo.Parallel = Me.Parallel.Copy
            objInfo.USB = Me.USB.Copy
            objInfo.IEEE1394 = Me.IEEE1394.Copy
            objInfo.Ethernet = Me.Ethernet.Copy
            objInfo.TokenRing = Me.TokenRing.Copy
            objInfo.Wireless = Me.Wireless.Copy

            Return objInfo

        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, because the With block dereferences it. The result is True
        ''' only when all six groups report equal, checked in declaration order.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CInterfaceSetting) As Boolean
            With objInfo
                If Me.Parallel.Equals(.Parallel) Then
                Else
                    Return False
                End If
                If Me.USB.Equals(.USB) Then
                Else
                    Return False
                End If
                If Me.IEEE1394.Equals(.IEEE1394) Then
                Else
                    Return False
                End If
                If Me.Ethernet.Equals(.Ethernet) Then
                Else
                    Return False
                End If
                If Me.TokenRing.Equals(.TokenRing) Then
                Else
                    Return False
                End If
                If Me.Wireless.Equals(.Wireless) Then
                Else
                    Return False
                End If
            End With
            Return True
        End Function

    End Class
End Namespace
