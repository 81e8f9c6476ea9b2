' Groups six interface parts, Parallel, USB, IEEE1394, Ethernet, TokenRing and Wireless, each held
' in a field that starts with a default instance and is exposed as a read/write property. Copy
' builds a new object and fills each of the six properties from the matching part's Copy. Equals
' compares the same six parts in the same order and returns False at the first mismatch. Both
' reach every part through its property, so none may be Nothing when they are called.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.InterfaceSetting
Namespace AdminSetting
    ''' <summary> Cg[ </summary>
    Public Class CInterfaceSetting

#Region "Variable"

        ''' <summary> pCX[ </summary>
        Private myParallel As New CParallel
        ''' <summary> USB ݒ</summary>
        Private myUSB As New CUSB
        ''' <summary> She´IEEE1394 ݒ </summary>
        Private myIEEE1394 As New CIEEE1394
        ''' <summary> CtDbsCg[ </summary>
        Private myEthernet As New CEthernet
        ''' <summary> gN OOtg[ </summary>
        Private myTokenRing As New CTokenRing
        ''' <summary>
        ''' C[X[i}[
        ''' </summary>
        Private myWireless As CWireless = New CWireless
#End Region

#Region "Property"

        ''' <summary> pCX[ </summary>
        Public Property Parallel() As CParallel
            Get
                ' Returns the stored instance; until a setter runs, that is the default created by
                ' the field's New initializer.
                Return Me.myParallel
            End Get
            Set(ByVal Value As CParallel)
                Me.myParallel = Value
            End Set
        End Property

        ''' <summary> USB XgA[W </summary>
        Public Property USB() As CUSB
            Get
                Return Me.myUSB
            End Get
            Set(ByVal Value As CUSB)
                Me.myUSB = Value
            End Set
        End Property

        ''' <summary> She´IEEE1394 XgA[W </summary>
        Public Property IEEE1394() As CIEEE1394
            Get
                Return Me.myIEEE1394
            End Get
            Set(ByVal Value As CIEEE1394)
                Me.myIEEE1394 = Value
            End Set
        End Property

        ''' <summary> CtDbsCg[ XgA[W </summary>
        Public Property Ethernet() As CEthernet
            Get
                Return Me.myEthernet
            End Get
            Set(ByVal Value As CEthernet)
                Me.myEthernet = Value
            End Set
        End Property

        ''' <summary> gN OZbg </summary>
        Public Property TokenRing() As CTokenRing
            Get
                Return Me.myTokenRing
            End Get
            Set(ByVal Value As CTokenRing)
                Me.myTokenRing = Value
            End Set
        End Property
        ''' <summary>
        ''' C[X[i}[
        ''' </summary>
        Public Property Wireless() As CWireless
            Get
                Return Me.myWireless
            End Get
            Set(ByVal value As CWireless)
                Me.myWireless = value
            End Set
        End Property
#End Region

#Region "RsIy іeʂ̃Rs[Ԃ"

        ''' <summary>
        ''' sԂRs[Ԃ
        ''' </summary>
        ''' <returns> R[h </returns>
        Function Copy() As CInterfaceSetting

            ' The new object's own initializers create six defaults first. Each line in the With
            ' block replaces one, so a part missing from the block would stay at its default in
            ' the copy.
            Dim cpyInfo = New CInterfaceSetting

            With cpyInfo
                .Parallel = Me.Parallel.Copy
                .USB = Me.USB.Copy
                .IEEE1394 = Me.IEEE1394.Copy
                .Ethernet = Me.Ethernet.Copy
                .TokenRing = Me.TokenRing.Copy
                .Wireless = Me.Wireless.Copy '2010/05/21
            End With


            ' The result is a separate CInterfaceSetting, so assigning its properties leaves this
            ' object's properties unchanged.
            Return cpyInfo

        End Function

#End Region

#Region "By"

        ''' <summary>
        ''' PNXg[ֈ
        ''' </summary>
        ''' <param name="objInfo"> NX </param>
        ''' <returns> True:, Flase:ُ </returns>
        Function Equals(ByVal objInfo As CInterfaceSetting) As Boolean
            ' objInfo must not be Nothing, since every member access inside With dereferences it.
            ' If the two objects differ only in TokenRing, the first four checks pass, the fifth
            ' fails and Wireless is never compared.
            With objInfo


                ' Written with = False rather than Not, but it behaves the same as the checks
                ' below.
                If Me.Parallel.Equals(.Parallel) = False Then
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
                '2010/05/21
                If Not Me.Wireless.Equals(.Wireless) Then
                    Return False
                End If

            End With

            ' Reached only after all six parts report a match.
            Return True
        End Function

#End Region

    End Class
End Namespace
