' Groups six per-interface setting objects (parallel, USB, IEEE 1394, Ethernet, token ring and
' wireless) into one device's interface settings. Each object is created with its field and
' exposed through a plain get/set property. Copy and Equals both delegate to the member objects'
' own Copy and Equals, always in the same fixed order.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.InterfaceSetting

Namespace AdminSetting
    ''' <summary>
    ''' デバイス別インタフェース設定  Sub Class for Device
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CInterfaceSetting

        ''' <summary>
        ''' Each member starts as a fresh instance, so the getters, Copy and Equals have an object
        ''' to work on. If a setter is given Nothing, Copy and Equals throw a NullReferenceException
        ''' when they reach that member.
        ''' </summary>
        Private myParallel As New CParallel
        Private myUSB As New CUSB
        Private myIEEE1394 As New CIEEE1394
        Private myEthernet As New CEthernet
        Private myTokenRing As New CTokenRing
        Private myWireless As New CWireless


        Public Property Parallel() As CParallel

            Get
                Return myParallel
            End Get

            Set(ByVal value As CParallel)
                myParallel = value
            End Set

        End Property

        Public Property USB() As CUSB

            Get
                Return myUSB
            End Get

            Set(ByVal value As CUSB)
                myUSB = value
            End Set

        End Property

        Public Property IEEE1394() As CIEEE1394

            Get
                Return myIEEE1394
            End Get

            Set(ByVal value As CIEEE1394)
                myIEEE1394 = value
            End Set

        End Property

        Public Property Ethernet() As CEthernet

            Get
                Return myEthernet
            End Get

            Set(ByVal value As CEthernet)
                myEthernet = value
            End Set

        End Property

        Public Property TokenRing() As CTokenRing

            Get
                Return myTokenRing
            End Get

            Set(ByVal value As CTokenRing)
                myTokenRing = value
            End Set

        End Property

        Public Property Wireless() As CWireless

            Get
                Return myWireless
            End Get

            Set(ByVal value As CWireless)
                myWireless = value
            End Set

        End Property

        ''' <summary>
        ''' Starts from a new instance and overwrites its six default members with what each
        ''' member's Copy returns, so how deep the duplicate goes depends on those Copy methods.
        ''' </summary>
        Public Function Copy() As CInterfaceSetting

            Dim objInfo As New CInterfaceSetting
            With objInfo
                .Parallel = Me.Parallel.Copy
                .USB = Me.USB.Copy
                .IEEE1394 = Me.IEEE1394.Copy
                .Ethernet = Me.Ethernet.Copy
                .TokenRing = Me.TokenRing.Copy
                .Wireless = Me.Wireless.Copy
            End With

            Return objInfo

        End Function

        ''' <summary>
        ''' Compares member by member in declaration order and returns False at the first mismatch.
        ''' Because this is Shadows, it runs only when the argument is typed CInterfaceSetting; a
        ''' call through an Object reference uses Object.Equals. The argument must not be Nothing,
        ''' since its members are read directly.
        ''' </summary>
        Public Shadows Function Equals(ByVal objInfo As CInterfaceSetting) As Boolean
            With objInfo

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

            Return True

        End Function

    End Class


End Namespace
