' Holds the optional hardware loaded on a device: six nested parameter objects (Hdd, Memory,
' Duplex, Adf, InputUnit, OutputUnit) and three plain string settings, serialized to XML in the
' DetailInfo namespace. Copy clones each nested object through its own Copy and assigns the
' strings. Equals walks the same members in the same order and stops at the first one that
' differs.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.DetailInfo.Parameter

Namespace AdminSetting.DetailInfo
    <XmlType(Namespace:="DataObjectV23.Device.AdminSetting.DetailInfo")> _
    Public Class CLoadingOption

        ''' <summary>
        ''' Each nested object is created here, so a new instance has no Nothing members; Copy and
        ''' Equals depend on this because they call methods on every member without a null check.
        ''' </summary>
        Private myHdd As New CHdd
        Private myMemory As New CMemory
        Private myDuplex As New CDuplex
        Private myAdf As New CAdf
        Private myInputUnit As New CInputUnit
        Private myOutputUnit As New COutputUnit
        ''' <summary>
        ''' String settings start empty rather than Nothing, so Equals can call String.Equals on
        ''' them directly.
        ''' </summary>
        Private myKmrds As String = ""
        Private myExternalTrackManagementDevice As String = ""
        Private myKeyCounter As String = ""


        ''' <summary>
        ''' Any setter here accepts Nothing, but a member set to Nothing makes a later Copy or
        ''' Equals call on this object fail.
        ''' </summary>
        Public Property Hdd() As CHdd
            Get
                Return myHdd
            End Get
            Set(ByVal Value As CHdd)
                myHdd = Value
            End Set
        End Property

        Public Property Memory() As CMemory
            Get
                Return myMemory
            End Get
            Set(ByVal Value As CMemory)
                myMemory = Value
            End Set
        End Property

        Public Property Duplex() As CDuplex
            Get
                Return myDuplex
            End Get
            Set(ByVal Value As CDuplex)
                myDuplex = Value
            End Set
        End Property

        Public Property Adf() As CAdf
            Get
                Return myAdf
            End Get
            Set(ByVal Value As CAdf)
                myAdf = Value
            End Set
        End Property

        Public Property InputUnit() As CInputUnit
            Get
                Return myInputUnit
            End Get
            Set(ByVal Value As CInputUnit)
                myInputUnit = Value
            End Set
        End Property

        Public Property OutputUnit() As COutputUnit
            Get
                Return myOutputUnit
            End Get
            Set(ByVal Value As COutputUnit)
                myOutputUnit = Value
            End Set
        End Property

        Public Property Kmrds() As String
            Get
                Return myKmrds
            End Get
            Set(ByVal Value As String)
                myKmrds = Value
            End Set
        End Property

        Public Property ExternalTrackManagementDevice() As String
            Get
                Return myExternalTrackManagementDevice
            End Get
            Set(ByVal Value As String)
                myExternalTrackManagementDevice = Value
            End Set
        End Property

        Public Property KeyCounter() As String
            Get
                Return myKeyCounter
            End Get
            Set(ByVal Value As String)
                myKeyCounter = Value
            End Set
        End Property

        ''' <summary>
        ''' Strings can be assigned directly because .NET strings are immutable, so only the nested
        ''' objects need their own Copy. For example, CHdd.Copy builds a new CHdd, so changing the
        ''' clone's Hdd.Capacity leaves the source's Hdd.Capacity unchanged.
        ''' </summary>
        Public Function Copy() As CLoadingOption
            Dim objInfo As New CLoadingOption
            With objInfo
                .Hdd = Hdd.Copy
                .Memory = Memory.Copy
                .Duplex = Duplex.Copy
                .Adf = Adf.Copy
                .InputUnit = InputUnit.Copy
                .OutputUnit = OutputUnit.Copy
                .Kmrds = Kmrds
                .ExternalTrackManagementDevice = ExternalTrackManagementDevice
                .KeyCounter = KeyCounter
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Strings are compared case-sensitively and ordinally, so a Kmrds of "On" against "on"
        ''' returns False. objInfo must not be Nothing, because the With block reads its members.
        ''' This overloads Object.Equals rather than overriding it, so it runs only when the
        ''' argument's static type is CLoadingOption.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CLoadingOption) As Boolean
            With objInfo
                If Not Hdd.Equals(.Hdd) Then Return False
                If Not Memory.Equals(.Memory) Then Return False
                If Not Duplex.Equals(.Duplex) Then Return False
                If Not Adf.Equals(.Adf) Then Return False
                If Not InputUnit.Equals(.InputUnit) Then Return False
                If Not OutputUnit.Equals(.OutputUnit) Then Return False
                If Not Kmrds.Equals(.Kmrds) Then Return False
                If Not ExternalTrackManagementDevice.Equals(.ExternalTrackManagementDevice) Then Return False
                If Not KeyCounter.Equals(.KeyCounter) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace
