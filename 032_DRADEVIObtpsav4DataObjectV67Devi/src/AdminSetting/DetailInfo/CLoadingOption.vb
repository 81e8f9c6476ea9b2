' Describes which options a device has loaded. It holds nested Parameter objects (Hdd, Ssd,
' Memory, Duplex, Adf, the input and output units, EnableCardType) plus strings for other
' attachable devices. Copy builds a new instance by calling Copy on every nested object and
' assigning every string. Equals compares all fifteen members in declaration order and stops at
' the first mismatch. IsSupportHddFunction reads the Hdd and Ssd objects and returns True when Hdd
' reports itself installed or the Ssd type is Ssd1G.
Namespace AdminSetting.DetailInfo
    ''' <summary>
    ''' The XML type is named Option instead of the class name, so changing this string changes the
    ''' serialized form.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="Option")> _
    Public Class CLoadingOption

        ''' <summary>
        ''' On and Off are string values offered for the string properties below. Those properties
        ''' accept any string, and this class's own code never compares against these constants.
        ''' </summary>
        Public Const Com_On As String = "On"
        Public Const Com_Off As String = "Off"

        ''' <summary>
        ''' Nested objects start as new instances, so Copy, Equals and IsSupportHddFunction can call
        ''' into them directly. A setter given Nothing makes those calls throw
        ''' NullReferenceException.
        ''' </summary>
        Private myHdd As New Parameter.CHdd
        Private mySsd As New Parameter.CSsd
        Private myMemory As New Parameter.CMemory
        Private myDuplex As New Parameter.CDuplex
        Private myAdf As New Parameter.CAdf
        Private myInputUnit As New Parameter.CInputUnit
        Private myOutputUnit As New Parameter.COutputUnit
        ''' <summary>
        ''' String members start empty rather than Nothing, so Equals can call String.Equals on this
        ''' object's values.
        ''' </summary>
        Private myKmrds As String = ""
        Private myExternalTrackManagementDevice As String = ""
        Private myKeyCounter As String = ""
        Private myCardAuthenticationDevice As String = ""
        Private myBiometricAuthenticationDevice As String = ""
        Private myLoadableDevice As String = ""
        Private myEnableCardType As New Parameter.CEnableCardType
        Private myBiometricAuthDeviceType As String = ""

        Public Property Hdd() As Parameter.CHdd
            Get
                Return myHdd
            End Get
            Set(ByVal value As Parameter.CHdd)
                myHdd = value
            End Set
        End Property

        Public Property Ssd() As Parameter.CSsd
            Get
                Return mySsd
            End Get
            Set(ByVal value As Parameter.CSsd)
                mySsd = value
            End Set
        End Property

        Public Property Memory() As Parameter.CMemory
            Get
                Return myMemory
            End Get
            Set(ByVal value As Parameter.CMemory)
                myMemory = value
            End Set
        End Property

        Public Property Duplex() As Parameter.CDuplex
            Get
                Return myDuplex
            End Get
            Set(ByVal value As Parameter.CDuplex)
                myDuplex = value
            End Set
        End Property

        Public Property Adf() As Parameter.CAdf
            Get
                Return myAdf
            End Get
            Set(ByVal value As Parameter.CAdf)
                myAdf = value
            End Set
        End Property

        ''' <summary>
        ''' Input and Output rename the two unit elements in XML, so the property names InputUnit
        ''' and OutputUnit never appear in the serialized data.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Input")> _
        Public Property InputUnit() As Parameter.CInputUnit
            Get
                Return myInputUnit
            End Get
            Set(ByVal value As Parameter.CInputUnit)
                myInputUnit = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElement(ElementName:="Output")> _
        Public Property OutputUnit() As Parameter.COutputUnit
            Get
                Return myOutputUnit
            End Get
            Set(ByVal value As Parameter.COutputUnit)
                myOutputUnit = value
            End Set
        End Property

        Public Property Kmrds() As String
            Get
                Return myKmrds
            End Get
            Set(ByVal value As String)
                myKmrds = value
            End Set
        End Property

        Public Property ExternalTrackManagementDevice() As String
            Get
                Return myExternalTrackManagementDevice
            End Get
            Set(ByVal value As String)
                myExternalTrackManagementDevice = value
            End Set
        End Property

        Public Property KeyCounter() As String
            Get
                Return myKeyCounter
            End Get
            Set(ByVal value As String)
                myKeyCounter = value
            End Set
        End Property

        Public Property CardAuthenticationDevice() As String
            Get
                Return myCardAuthenticationDevice
            End Get
            Set(ByVal value As String)
                myCardAuthenticationDevice = value
            End Set
        End Property

        Public Property BiometricAuthenticationDevice() As String
            Get
                Return myBiometricAuthenticationDevice
            End Get
            Set(ByVal value As String)
                myBiometricAuthenticationDevice = value
            End Set
        End Property

        Public Property LoadableDevice() As String
            Get
                Return myLoadableDevice
            End Get
            Set(ByVal value As String)
                myLoadableDevice = value
            End Set
        End Property

        ''' <summary>
        ''' The element name given here equals the property name, so the XML name stays as it would
        ''' be by default.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="EnableCardType")> _
        Public Property EnableCardType() As Parameter.CEnableCardType
            Get
                Return myEnableCardType
            End Get
            Set(ByVal value As Parameter.CEnableCardType)
                myEnableCardType = value
            End Set
        End Property

        Public Property BiometricAuthDeviceType() As String
            Get
                Return myBiometricAuthDeviceType
            End Get
            Set(ByVal value As String)
                myBiometricAuthDeviceType = value
            End Set
        End Property

        ''' <summary>
        ''' Nested Parameter objects are copied through their own Copy methods, while strings are
        ''' assigned directly. .NET strings are immutable, so a later setter call on either object
        ''' leaves the other's strings unchanged.
        ''' </summary>
        Public Function Copy() As CLoadingOption
            Dim objInfo As New CLoadingOption

            With objInfo
                .Hdd = Me.Hdd.Copy()
                .Ssd = Me.Ssd.Copy()
                .Memory = Me.Memory.Copy()
                .Duplex = Me.Duplex.Copy()
                .Adf = Me.Adf.Copy()
                .InputUnit = Me.InputUnit.Copy()
                .OutputUnit = Me.OutputUnit.Copy()
                .Kmrds = Me.Kmrds
                .ExternalTrackManagementDevice = Me.ExternalTrackManagementDevice
                .KeyCounter = Me.KeyCounter
                .CardAuthenticationDevice = Me.CardAuthenticationDevice
                .BiometricAuthenticationDevice = Me.BiometricAuthenticationDevice
                .LoadableDevice = Me.LoadableDevice
                ' EnableCardType goes through its own Copy, like the Parameter objects above.
                .EnableCardType = Me.EnableCardType.Copy
                .BiometricAuthDeviceType = Me.BiometricAuthDeviceType
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Compares in the same order as Copy assigns, using ordinal, case-sensitive comparison for
        ''' strings, so Kmrds On against on returns False. If objInfo is Nothing, a
        ''' NullReferenceException is thrown at the first member read.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CLoadingOption) As Boolean

            With objInfo
                If Not Hdd.Equals(.Hdd) Then
                    Return False
                End If
                If Not Ssd.Equals(.Ssd) Then
                    Return False
                End If
                If Not Memory.Equals(.Memory) Then
                    Return False
                End If
                If Not Duplex.Equals(.Duplex) Then
                    Return False
                End If
                If Not Adf.Equals(.Adf) Then
                    Return False
                End If
                If Not InputUnit.Equals(.InputUnit) Then
                    Return False
                End If
                If Not OutputUnit.Equals(.OutputUnit) Then
                    Return False
                End If
                If Not Kmrds.Equals(.Kmrds) Then
                    Return False
                End If
                If Not ExternalTrackManagementDevice.Equals(.ExternalTrackManagementDevice) Then
                    Return False
                End If
                If Not KeyCounter.Equals(.KeyCounter) Then
                    Return False
                End If
                If Not CardAuthenticationDevice.Equals(.CardAuthenticationDevice) Then
                    Return False
                End If
                If Not BiometricAuthenticationDevice.Equals(.BiometricAuthenticationDevice) Then
                    Return False
                End If
                If Not LoadableDevice.Equals(.LoadableDevice) Then
                    Return False
                End If
                If Not EnableCardType.Equals(.EnableCardType) Then
                    Return False
                End If
                If Not BiometricAuthDeviceType.Equals(.BiometricAuthDeviceType) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' Checks Hdd first and consults Ssd only when Hdd is not installed. Example:
        ''' Hdd.IsInstalled False with GetSsdType returning Ssd1G gives True, while Hdd.IsInstalled
        ''' False with any other Ssd type gives False.
        ''' </summary>
        Public Function IsSupportHddFunction() As Boolean

            ' An installed Hdd is enough on its own; the Ssd state is not read in that case.
            If myHdd.IsInstalled Then
                Return True
            End If
            ' Only the Ssd1G member of SsdTypeEnum counts here; every other value falls through to
            ' False.
            If mySsd.GetSsdType = Parameter.CSsd.SsdTypeEnum.Ssd1G Then
                Return True
            End If
            Return False

        End Function

    End Class

End Namespace
