Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.DetailInfo.Parameter


Namespace AdminSetting.DetailInfo
    ''' <summary>
    ''' Class CLoadingOption information
    ''' </summary>
    ''' <remarks>Treated data class</remarks>
    <XmlType(TypeName:="Option")> _
    Public Class CLoadingOption

#Region "Constant Value"
        ''' <summary>Yes: On</summary>
        Private Const Com_On As String = "On"
        ''' <summary>No: Off</summary>
        Private Const Com_Off As String = "Off"

#End Region

#Region "Member variable"
        ''' <summary>D Hdd</summary>
        Private myHdd As New CHdd
        ''' <summary>D Memory</summary>
        Private myMemory As New CMemory
        ''' <summary>D Duplex</summary>
        Private myDuplex As New CDuplex
        ''' <summary>D DocumentFlowsorter</summary>
        Private myAdf As New CAdf
        ''' <summary>D InputUnit</summary>
        Private myInputUnit As New CInputUnit
        ''' <summary>D OutputUnit</summary>
        Private myOutputUnit As New COutputUnit
        ''' <summary>D Kmrds</summary>
        Private myKmrds As String = ""
        ''S011 ADD START
        ''' <summary>D ExternalTrackManagementDevice</summary>
        Private myExternalTrackManagementDevice As String = ""
        ''' <summary>D KeyCounter</summary>
        Private myKeyCounter As String = ""
        ''' <summary>D CardAuthenticationDevice</summary>
        Private myCardAuthenticationDevice As String = ""
        ''' <summary>D BiometricAuthenticationDevice</summary>
        Private myBiometricAuthenticationDevice As String = ""
        ''' <summary>D LoadableDevice</summary>
        Private myLoadableDevice As String = ""
        ''' <summary>D EnableCardType</summary>
        Private myEnableCardType As New CEnableCardType
        ''S011 ADD END

        ''' <summary>D BiometricAuthDeviceType</summary>
        Private myBiometricAuthDeviceType As String = ""

#End Region

#Region "Property"
        ''' <summary>
        ''' R Hdd
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        Public Property Hdd() As CHdd
            Get
                ' XmlType names this type Option in XML, so the class name never appears in
                ' serialized data. Every object member starts as a new instance and every string
                ' as "", so Copy and Equals find no Nothing member on a fresh object.
                Return myHdd
            End Get
            Set(ByVal Value As CHdd)
                ' Stored as given. Copy and Equals call Copy and Equals on every object-typed
                ' member, so none of them may be set to Nothing.
                myHdd = Value
            End Set
        End Property

        ''' <summary>
        ''' R Memory
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        Public Property Memory() As CMemory
            Get
                Return myMemory
            End Get
            Set(ByVal Value As CMemory)
                myMemory = Value
            End Set
        End Property

        ''' <summary>
        ''' R Duplex
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        Public Property Duplex() As CDuplex
            Get
                Return myDuplex
            End Get
            Set(ByVal Value As CDuplex)
                myDuplex = Value
            End Set
        End Property

        ''' <summary>
        ''' R Adf
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        Public Property Adf() As CAdf
            Get
                Return myAdf
            End Get
            Set(ByVal Value As CAdf)
                myAdf = Value
            End Set
        End Property

        ''' <summary>
        ''' R InputUnit
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        <XmlElement(ElementName:="Input")> _
        Public Property InputUnit() As CInputUnit
            Get
                ' Serialized under the element name Input, not InputUnit; OutputUnit below is
                ' likewise written as Output. Renaming either property keeps the XML as it is,
                ' while editing ElementName changes it.
                Return myInputUnit
            End Get
            Set(ByVal Value As CInputUnit)
                myInputUnit = Value
            End Set
        End Property

        ''' <summary>
        ''' R OutputUnit
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        <XmlElement(ElementName:="Output")> _
        Public Property OutputUnit() As COutputUnit
            Get
                Return myOutputUnit
            End Get
            Set(ByVal Value As COutputUnit)
                myOutputUnit = Value
            End Set
        End Property

        ''' <summary>
        ''' R Kmrds
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        Public Property Kmrds() As String
            Get
                Return myKmrds
            End Get
            Set(ByVal Value As String)
                myKmrds = Value
            End Set
        End Property

        ''S011 ADD START
        ''' <summary>
        ''' R ExternalTrackManagementDevice
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        Public Property ExternalTrackManagementDevice() As String
            Get
                Return myExternalTrackManagementDevice
            End Get
            Set(ByVal Value As String)
                myExternalTrackManagementDevice = Value
            End Set
        End Property

        ''' <summary>
        ''' R KeyCounter
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        Public Property KeyCounter() As String
            Get
                Return myKeyCounter
            End Get
            Set(ByVal Value As String)
                myKeyCounter = Value
            End Set
        End Property

        ''' <summary>
        ''' R CardAuthenticationDevice
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        Public Property CardAuthenticationDevice() As String
            Get
                Return myCardAuthenticationDevice
            End Get
            Set(ByVal Value As String)
                myCardAuthenticationDevice = Value
            End Set
        End Property

        ''' <summary>
        ''' R BiometricAuthenticationDevice
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        Public Property BiometricAuthenticationDevice() As String
            Get
                Return myBiometricAuthenticationDevice
            End Get
            Set(ByVal Value As String)
                myBiometricAuthenticationDevice = Value
            End Set
        End Property

        ''' <summary>
        ''' R LoadableDevice
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        Public Property LoadableDevice() As String
            Get
                Return myLoadableDevice
            End Get
            Set(ByVal Value As String)
                myLoadableDevice = Value
            End Set
        End Property

        ''' <summary>
        ''' R EnableCardType
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        <XmlElement(ElementName:="EnableCardType")> _
        Public Property EnableCardType() As CEnableCardType
            Get
                ' ElementName matches the property name today. The attribute keeps the XML element
                ' fixed if the property is ever renamed.
                Return myEnableCardType
            End Get
            Set(ByVal Value As CEnableCardType)
                myEnableCardType = Value
            End Set
        End Property
        ''S011 ADD END

        ''' <summary>
        ''' R BiometricAuthDeviceType
        ''' </summary>
        ''' <value>value to be set</value>
        ''' <returns>value to get</returns>
        Public Property BiometricAuthDeviceType() As String
            Get
                Return myBiometricAuthDeviceType
            End Get
            Set(ByVal Value As String)
                myBiometricAuthDeviceType = Value
            End Set
        End Property

#End Region

#Region "Method"
        ''' <summary>
        ''' Copy Method (deep copy)
        ''' </summary>
        ''' <returns>Copy object</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CLoadingOption
            ' The six object members and EnableCardType are passed through their own Copy methods
            ' rather than assigned by reference. The strings are assigned directly, since they are
            ' immutable. Keep this list in step with the fields and with Equals.
            Dim objWork As New CLoadingOption
            With objWork
                .Hdd = Hdd.Copy
                .Memory = Memory.Copy
                .Duplex = Duplex.Copy
                .Adf = Adf.Copy
                .InputUnit = InputUnit.Copy
                .OutputUnit = OutputUnit.Copy
                .Kmrds = Kmrds
                ''S011 ADD START
                .ExternalTrackManagementDevice = ExternalTrackManagementDevice
                .KeyCounter = KeyCounter
                .CardAuthenticationDevice = CardAuthenticationDevice
                .BiometricAuthenticationDevice = BiometricAuthenticationDevice
                .LoadableDevice = LoadableDevice
                .EnableCardType = EnableCardType.Copy
                ''S011 ADD END
                .BiometricAuthDeviceType = BiometricAuthDeviceType
            End With
            Copy = objWork
        End Function

        ''' <summary>
        ''' Determine whether this object and the specified object are equivalent.
        ''' </summary>
        ''' <param name="objInfo">Target object to compare against.</param>
        ''' <returns>True is returned if values of the properties are equal. overwise False is returned.</returns>
        ''' <remarks>If object itself are equivalent, use ReferenceEquals method.</remarks>
        Public Overloads Function Equals(ByVal objInfo As CLoadingOption) As Boolean
            ' objInfo must not be Nothing. Members are compared in declaration order, strings
            ' ordinally and case-sensitively, and the method returns False at the first mismatch.
            With objInfo
                If (Not Hdd.Equals(.Hdd)) Then
                    Return False
                ElseIf (Not Memory.Equals(.Memory)) Then
                    Return False
                ElseIf (Not Duplex.Equals(.Duplex)) Then
                    Return False
                ElseIf (Not Adf.Equals(.Adf)) Then
                    Return False
                ElseIf (Not InputUnit.Equals(.InputUnit)) Then
                    Return False
                ElseIf (Not OutputUnit.Equals(.OutputUnit)) Then
                    Return False
                ElseIf (Not Kmrds.Equals(.Kmrds)) Then
                    Return False
                    ''S011 ADD START
                ElseIf (Not ExternalTrackManagementDevice.Equals(.ExternalTrackManagementDevice)) Then
                    Return False
                ElseIf (Not KeyCounter.Equals(.KeyCounter)) Then
                    Return False
                ElseIf (Not CardAuthenticationDevice.Equals(.CardAuthenticationDevice)) Then
                    Return False
                ElseIf (Not BiometricAuthenticationDevice.Equals(.BiometricAuthenticationDevice)) Then
                    Return False
                ElseIf (Not LoadableDevice.Equals(.LoadableDevice)) Then
                    Return False
                ElseIf (Not EnableCardType.Equals(.EnableCardType)) Then
                    Return False
                    ''S011 ADD END
                ElseIf (Not BiometricAuthDeviceType.Equals(.BiometricAuthDeviceType)) Then
                    Return False
                End If
            End With
            ' All fourteen members matched.
            Return True
        End Function

#End Region
    End Class
End Namespace
