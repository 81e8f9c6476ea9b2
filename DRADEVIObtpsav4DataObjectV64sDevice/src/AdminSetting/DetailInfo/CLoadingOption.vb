' Describes which hardware options a device has fitted. It combines nested option objects, such as
' storage, memory, duplex, ADF and the input and output units, with string flags for other
' attached devices. Every member is created or set to an empty string up front, so Copy and Equals
' can run on a fresh instance without Nothing checks. Copy passes nested objects through their own
' Copy and assigns strings directly, and Equals compares the same fifteen members in order.
' IsSupportHddFunction reads the HDD and SSD objects to decide whether the HDD function is
' available.
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.DetailInfo.Parameter

Namespace AdminSetting.DetailInfo

''' <summary>
''' The serializer names this XML type Option instead of the class name. The attribute sets no
''' namespace, unlike the other DetailInfo classes.
''' </summary>
<System.Xml.Serialization.XmlType(TypeName:="Option")> _
    Public Class CLoadingOption

        ''' <summary>
        ''' Named On and Off values for callers filling the string option flags; nothing in this
        ''' class compares against them.
        ''' </summary>
        Public Const Com_On As String = "On"

        Public Const Com_Off As String = "Off"

        ''' <summary>
        ''' Nested option objects are created with the instance. IsSupportHddFunction depends on
        ''' this, since it reads myHdd and mySsd without checking for Nothing.
        ''' </summary>
        Private myHdd As New CHdd
        Private mySsd As New CSsd
        Private myMemory As New CMemory
        Private myDuplex As New CDuplex
        Private myAdf As New CAdf
        Private myInputUnit As New CInputUnit
        Private myOutputUnit As New COutputUnit
        Private myKmrds As String = ""
        Private myExternalTrackManagementDevice As String = ""
        Private myKeyCounter As String = ""
        Private myCardAuthenticationDevice As String = ""
        Private myBiometricAuthenticationDevice As String = ""
        Private myLoadableDevice As String = ""
        Private myEnableCardType As New CEnableCardType
        Private myBiometricAuthDeviceType As String = ""


        ''' <summary>
        ''' Setters store the reference they are given; if Nothing is assigned to Hdd or Ssd,
        ''' IsSupportHddFunction and Equals throw when they reach it.
        ''' </summary>
        Public Property Hdd() As CHdd
            Get
                Return Me.myHdd
            End Get
            Set(ByVal value As CHdd)
                Me.myHdd = value
            End Set
        End Property

        Public Property Ssd() As CSsd
            Get
                Return Me.mySsd
            End Get
            Set(ByVal value As CSsd)
                Me.mySsd = value
            End Set
        End Property

        Public Property Memory() As CMemory
            Get
                Return Me.myMemory
            End Get
            Set(ByVal value As CMemory)
                Me.myMemory = value
            End Set
        End Property

        Public Property Duplex() As CDuplex
            Get
                Return Me.myDuplex
            End Get
            Set(ByVal value As CDuplex)
                Me.myDuplex = value
            End Set
        End Property

        Public Property Adf() As CAdf
            Get
                Return Me.myAdf
            End Get
            Set(ByVal value As CAdf)
                Me.myAdf = value
            End Set
        End Property

        ''' <summary>
        ''' Serialized as element Input, and OutputUnit below as Output, so the XML names differ
        ''' from the property names.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Input")> _
        Public Property InputUnit() As CInputUnit
            Get
                Return Me.myInputUnit
            End Get
            Set(ByVal value As CInputUnit)
                Me.myInputUnit = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElement(ElementName:="Output")> _
        Public Property OutputUnit() As COutputUnit
            Get
                Return Me.myOutputUnit
            End Get
            Set(ByVal value As COutputUnit)
                Me.myOutputUnit = value
            End Set
        End Property

        ''' <summary>
        ''' String flags are free text, and Equals compares them case-sensitively, so On and on
        ''' count as different.
        ''' </summary>
        Public Property Kmrds() As String
            Get
                Return Me.myKmrds
            End Get
            Set(ByVal value As String)
                Me.myKmrds = value
            End Set
        End Property


        Public Property ExternalTrackManagementDevice() As String
            Get
                Return Me.myExternalTrackManagementDevice
            End Get
            Set(ByVal value As String)
                Me.myExternalTrackManagementDevice = value
            End Set
        End Property

        Public Property KeyCounter() As String
            Get
                Return Me.myKeyCounter
            End Get
            Set(ByVal value As String)
                Me.myKeyCounter = value
            End Set
        End Property

        Public Property CardAuthenticationDevice() As String
            Get
                Return Me.myCardAuthenticationDevice
            End Get
            Set(ByVal value As String)
                Me.myCardAuthenticationDevice = value
            End Set
        End Property

        Public Property BiometricAuthenticationDevice() As String
            Get
                Return Me.myBiometricAuthenticationDevice
            End Get
            Set(ByVal value As String)
                Me.myBiometricAuthenticationDevice = value
            End Set
        End Property

        Public Property LoadableDevice() As String
            Get
                Return Me.myLoadableDevice
            End Get
            Set(ByVal value As String)
                Me.myLoadableDevice = value
            End Set
        End Property

        ''' <summary>
        ''' The attribute sets the element name to the property's own name, so the XML matches the
        ''' default naming.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="EnableCardType")> _
        Public Property EnableCardType() As CEnableCardType
            Get
                Return Me.myEnableCardType
            End Get
            Set(ByVal value As CEnableCardType)
                Me.myEnableCardType = value
            End Set
        End Property

        Public Property BiometricAuthDeviceType() As String
            Get
                Return Me.myBiometricAuthDeviceType
            End Get
            Set(ByVal value As String)
                Me.myBiometricAuthDeviceType = value
            End Set
        End Property


        Public Sub New()

        End Sub

        ''' <summary>
        ''' Assigns through the setters: the eight nested objects get their own Copy results, and
        ''' the seven strings are assigned directly.
        ''' </summary>
        Public Function Copy() As CLoadingOption

            Dim objCopyInstance As New CLoadingOption
            With objCopyInstance
                .Hdd = Me.Hdd.Copy
                .Ssd = Me.Ssd.Copy
                .Memory = Me.Memory.Copy
                .Duplex = Me.Duplex.Copy
                .Adf = Me.Adf.Copy
                .InputUnit = Me.InputUnit.Copy
                .OutputUnit = Me.OutputUnit.Copy
                .Kmrds = Me.Kmrds
                .ExternalTrackManagementDevice = Me.ExternalTrackManagementDevice
                .KeyCounter = Me.KeyCounter
                .CardAuthenticationDevice = Me.CardAuthenticationDevice
                .BiometricAuthenticationDevice = Me.BiometricAuthenticationDevice
                .LoadableDevice = Me.LoadableDevice
                .EnableCardType = Me.EnableCardType.Copy
                .BiometricAuthDeviceType = Me.BiometricAuthDeviceType
            End With
            Return objCopyInstance
        End Function

        ''' <summary>
        ''' Typed overload beside Object.Equals. It returns False at the first differing member in
        ''' field order, comparing strings ordinally and nested options by their own Equals. objInfo
        ''' and every member on both sides must be non-Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CLoadingOption) As Boolean
            With objInfo
                If Not Me.Hdd.Equals(.Hdd) Then
                    Return False
                End If
                If Not Me.Ssd.Equals(.Ssd) Then
                    Return False
                End If
                If Not Me.Memory.Equals(.Memory) Then
                    Return False
                End If
                If Not Me.Duplex.Equals(.Duplex) Then
                    Return False
                End If
                If Not Me.Adf.Equals(.Adf) Then
                    Return False
                End If
                If Not Me.InputUnit.Equals(.InputUnit) Then
                    Return False
                End If
                If Not Me.OutputUnit.Equals(.OutputUnit) Then
                    Return False
                End If
                If Not Me.Kmrds.Equals(.Kmrds) Then
                    Return False
                End If
                If Not Me.ExternalTrackManagementDevice.Equals(.ExternalTrackManagementDevice) Then
                    Return False
                End If
                If Not Me.KeyCounter.Equals(.KeyCounter) Then
                    Return False
                End If
                If Not Me.CardAuthenticationDevice.Equals(.CardAuthenticationDevice) Then
                    Return False
                End If
                If Not Me.BiometricAuthenticationDevice.Equals(.BiometricAuthenticationDevice) Then
                    Return False
                End If
                If Not Me.LoadableDevice.Equals(.LoadableDevice) Then
                    Return False
                End If
                If Not Me.EnableCardType.Equals(.EnableCardType) Then
                    Return False
                End If
                If Not Me.BiometricAuthDeviceType.Equals(.BiometricAuthDeviceType) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' Returns True when an HDD is installed, or otherwise when the SSD reports type Ssd1G. For
        ''' example, no HDD with an Ssd1G SSD gives True, while no HDD with any other SSD type gives
        ''' False.
        ''' </summary>
        Public Function IsSupportHddFunction() As Boolean
            ' The HDD is checked first, so GetSsdType is not called when an HDD is installed.
            If Me.myHdd.IsInstalled = True Then
                Return True
            End If

            ' Only the Ssd1G member of CSsd.SsdTypeEnum counts; any other SSD type falls through
            ' to False.
            If Me.mySsd.GetSsdType() = CSsd.SsdTypeEnum.Ssd1G Then
                Return True
            End If
            Return False

        End Function
    End Class

End Namespace
