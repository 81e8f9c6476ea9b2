' Groups a device's optional hardware and attached-device settings. Nested parameter objects cover
' the HDD, SSD, memory, duplex unit, ADF, input and output units, and enabled card types; plain
' strings cover several attached devices. Copy rebuilds the tree by calling each nested object's
' own Copy and carrying strings over, and Equals walks the same members and stops at the first
' mismatch. IsSupportHddFunction derives one capability flag from the HDD and SSD objects, and
' every field is initialised so a new instance can be used at once.
Namespace AdminSetting.DetailInfo

    ''' <summary>
    ''' XmlSerializer uses the type name Option for this class in XML, not CLoadingOption.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="Option")> _
    Public Class CLoadingOption
        ''' <summary>
        ''' Public on/off string values for callers; the string fields in this class start as the
        ''' empty string, not as either constant.
        ''' </summary>
        Public Const Com_On As String = "On"
        Public Const Com_Off As String = "Off"

        'HDD
        Private myHdd As New Parameter.CHdd
        ''' <summary>
        ''' Each nested parameter object is created along with the instance, so it is never Nothing
        ''' unless a caller assigns Nothing. Copy, Equals and IsSupportHddFunction all call into
        ''' these objects without checking.
        ''' </summary>
        Public Property Hdd() As Parameter.CHdd
            Get
                Return myHdd
            End Get
            Set(ByVal value As Parameter.CHdd)
                myHdd = value
            End Set
        End Property

        'SDD Kobe1.5
        Private mySsd As New Parameter.CSsd
        ''' <summary>
        ''' IsSupportHddFunction reads this object's SSD type, but only when the HDD object reports
        ''' that it is not installed.
        ''' </summary>
        Public Property Ssd() As Parameter.CSsd
            Get
                Return mySsd
            End Get
            Set(ByVal value As Parameter.CSsd)
                mySsd = value
            End Set
        End Property

        'Memory
        Private myMemory As New Parameter.CMemory
        Public Property Memory() As Parameter.CMemory
            Get
                Return myMemory
            End Get
            Set(ByVal value As Parameter.CMemory)
                myMemory = value
            End Set
        End Property

        'Duplex
        Private myDuplex As New Parameter.CDuplex
        Public Property Duplex() As Parameter.CDuplex
            Get
                Return myDuplex
            End Get
            Set(ByVal value As Parameter.CDuplex)
                myDuplex = value
            End Set
        End Property

        'Adf
        Private myAdf As New Parameter.CAdf
        Public Property Adf() As Parameter.CAdf
            Get
                Return myAdf
            End Get
            Set(ByVal value As Parameter.CAdf)
                myAdf = value
            End Set
        End Property

        'Input
        Private myInputUnit As New Parameter.CInputUnit
        ''' <summary>
        ''' Serialized as the element Input, so XML files use Input while code uses InputUnit.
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

        'Output
        Private myOutputUnit As New Parameter.COutputUnit
        ''' <summary>
        ''' Serialized as the element Output, so XML files use Output while code uses OutputUnit.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Output")> _
        Public Property OutputUnit() As Parameter.COutputUnit
            Get
                Return myOutputUnit
            End Get
            Set(ByVal value As Parameter.COutputUnit)
                myOutputUnit = value
            End Set
        End Property

        'kmrds
        Private myKmrds As String = ""
        ''' <summary>
        ''' From here on, the device members are plain strings that are copied by assignment and
        ''' compared exactly. They start empty so that Equals can call Equals on them without a
        ''' Nothing check.
        ''' </summary>
        Public Property Kmrds() As String
            Get
                Return myKmrds
            End Get
            Set(ByVal value As String)
                myKmrds = value
            End Set
        End Property

        ' External Track Management Device
        Private myExternalTrackManagementDevice As String = ""
        Public Property ExternalTrackManagementDevice() As String
            Get
                Return myExternalTrackManagementDevice
            End Get
            Set(ByVal value As String)
                myExternalTrackManagementDevice = value
            End Set
        End Property

        ' KeyCounter
        Private myKeyCounter As String = ""
        Public Property KeyCounter() As String
            Get
                Return myKeyCounter
            End Get
            Set(ByVal value As String)
                myKeyCounter = value
            End Set
        End Property

        ' Card authentication device
        Private myCardAuthenticationDevice As String = ""
        Public Property CardAuthenticationDevice() As String
            Get
                Return myCardAuthenticationDevice
            End Get
            Set(ByVal value As String)
                myCardAuthenticationDevice = value
            End Set
        End Property
        ' Biometric authentication device
        Private myBiometricAuthenticationDevice As String = ""
        Public Property BiometricAuthenticationDevice() As String
            Get
                Return myBiometricAuthenticationDevice
            End Get
            Set(ByVal value As String)
                myBiometricAuthenticationDevice = value
            End Set
        End Property

        ' Loadable device
        Private myLoadableDevice As String = ""
        Public Property LoadableDevice() As String
            Get
                Return myLoadableDevice
            End Get
            Set(ByVal value As String)
                myLoadableDevice = value
            End Set
        End Property

        ' EnableCardType
        Private myEnableCardType As New Parameter.CEnableCardType
        ''' <summary>
        ''' The element name matches the property name, so the attribute keeps the XML name fixed
        ''' even if the property is renamed.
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

        ' Biometric Auth Device Type
        Private myBiometricAuthDeviceType As String = ""
        Public Property BiometricAuthDeviceType() As String
            Get
                Return myBiometricAuthDeviceType
            End Get
            Set(ByVal value As String)
                myBiometricAuthDeviceType = value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer needs this public parameterless constructor; all starting state comes from
        ''' the field initializers.
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Fills a new instance member by member. The eight nested parameter objects are taken from
        ''' their own Copy methods rather than shared as references, so edits to the copy's nested
        ''' objects reach separate objects as long as those methods return new ones. The seven
        ''' strings are assigned directly, which is enough because strings are immutable.
        ''' </summary>
        Public Function Copy() As CLoadingOption
            ' create new instance
            Dim objCopy As New CLoadingOption

            ' copy content
            With objCopy
                'HDD
                .Hdd = Me.Hdd.Copy()

                'SDD1.5
                .Ssd = Me.Ssd.Copy()

                'Memory
                .Memory = Me.Memory.Copy()

                'Duplex
                .Duplex = Me.Duplex.Copy()

                'Adf
                .Adf = Me.Adf.Copy()

                'Input
                .InputUnit = Me.InputUnit.Copy()

                'Output
                .OutputUnit = Me.OutputUnit.Copy()

                'kmrds
                .Kmrds = Me.Kmrds

                ' External Track Management Device
                .ExternalTrackManagementDevice = Me.ExternalTrackManagementDevice

                'KeyCounter
                .KeyCounter = Me.KeyCounter

                ' Card auth device
                .CardAuthenticationDevice = Me.CardAuthenticationDevice

                ' Biometric authentication device
                .BiometricAuthenticationDevice = Me.BiometricAuthenticationDevice

                ' Loadable device
                .LoadableDevice = Me.LoadableDevice

                ' Enable card type
                .EnableCardType = Me.EnableCardType.Copy()

                ' Biometric Auth Device Type
                .BiometricAuthDeviceType = Me.BiometricAuthDeviceType

            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' Compares the fifteen members in declaration order and returns False at the first
        ''' difference: nested objects through their own Equals, strings with ordinal,
        ''' case-sensitive comparison. For example, two instances that differ only in KeyCounter,
        ''' "On" against "on", pass the first nine checks and return False at KeyCounter. objInfo
        ''' and every member on both sides must be non-Nothing, since each check calls Equals on the
        ''' value.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CLoadingOption) As Boolean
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

                ' The string members need an exact, case-sensitive match.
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
            ' Reached only when all fifteen members matched.
            Return True
        End Function

        ''' <summary>
        ''' Returns True when the HDD object reports that it is installed or, failing that, when the
        ''' SSD reports type Ssd1G. For example, no HDD plus an Ssd1G SSD gives True, while no HDD
        ''' plus any other SSD type gives False. The HDD is checked first, so GetSsdType runs only
        ''' when no HDD is installed. The private fields read here hold the same objects that the
        ''' Hdd and Ssd properties return.
        ''' </summary>
        Public Function IsSupportHddFunction() As Boolean
            If Me.myHdd.IsInstalled Then
                Return True
            ElseIf Me.mySsd.GetSsdType() = Parameter.CSsd.SsdTypeEnum.Ssd1G Then
                Return True
            End If
            ' Neither an installed HDD nor an Ssd1G SSD was found.
            Return False
        End Function

    End Class
End Namespace
