' Describes a device's optional hardware as one XML-serializable object: storage (HDD, SSD),
' memory, duplex, ADF, input and output units, and several authentication and counter settings
' held as strings. The constructor creates every nested part and sets every string to "", so Copy,
' Equals and IsSupportHddFunction can call into fields without checking for Nothing. Copy
' deep-copies the nested parts through their own Copy methods and assigns the strings directly.
' Equals checks the same fields in a fixed order and returns False at the first mismatch.
' IsSupportHddFunction combines the Hdd and Ssd state into one capability flag.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.DetailInfo.Parameter
Namespace AdminSetting.DetailInfo
''' <summary>
''' XmlSerializer writes this class under the type name Option rather than CLoadingOption, so
''' renaming the class does not change the XML but editing this attribute does.
''' </summary>
<XmlType(TypeName:="Option")> _
Public Class CLoadingOption

#Region "Constructor"

    ''' <summary>
    ''' Default constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' Each nested part is created here because Copy calls .Copy() and Equals calls .Equals()
        ' on it unconditionally. IsSupportHddFunction also reads myHdd and mySsd directly.
        Me.myHdd = New CHdd
        Me.mySsd = New CSsd
        Me.myMemory = New CMemory
        Me.myDuplex = New CDuplex
        Me.myAdf = New CAdf
        Me.myInputUnit = New CInputUnit
        Me.myOutputUnit = New COutputUnit
        ' The string settings start as "" rather than Nothing, since Equals calls
        ' Me.Kmrds.Equals(...) and the like on this instance's values.
        Me.myKmrds = ""
        Me.myExternalTrackManagementDevice = ""
        Me.myKeyCounter = ""
        Me.myCardAuthenticationDevice = ""
        Me.myBiometricAuthenticationDevice = ""
        Me.myLoadableDevice = ""
        ' EnableCardType is the one nested part created after the strings. It is handled like the
        ' others in Copy and Equals.
        Me.myEnableCardType = New CEnableCardType
        Me.myBiometricAuthDeviceType = ""
    End Sub
#End Region

#Region "Public Method"
    ''' <summary>
    ''' copy from this instance and make another instance
    ''' </summary>
    ''' <returns>new instance</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CLoadingOption
        ' The new instance's constructor defaults are overwritten field by field below.
        Dim Info As New CLoadingOption
        With Info
            ' Each nested part is cloned through its own Copy so the result shares no mutable
            ' object with this instance. A nested property set to Nothing makes its Copy call
            ' throw.
            .Hdd = Me.Hdd.Copy()
            .Ssd = Me.Ssd.Copy()
            .Memory = Me.Memory.Copy()
            .Duplex = Me.Duplex.Copy()
            .Adf = Me.Adf.Copy()
            .InputUnit = Me.InputUnit.Copy()
            .OutputUnit = Me.OutputUnit.Copy()
            ' The strings are assigned directly, which is enough because .NET strings are
            ' immutable.
            .Kmrds = Me.Kmrds
            .ExternalTrackManagementDevice = Me.ExternalTrackManagementDevice
            .KeyCounter = Me.KeyCounter
            .CardAuthenticationDevice = Me.CardAuthenticationDevice
            .BiometricAuthenticationDevice = Me.BiometricAuthenticationDevice
            .LoadableDevice = Me.LoadableDevice
            ' Copy is called here without parentheses, which VB allows for a parameterless
            ' function. It behaves the same as the Copy() calls above.
            .EnableCardType = Me.EnableCardType.Copy
            .BiometricAuthDeviceType = Me.BiometricAuthDeviceType
        End With
        ' The clone should compare equal to this instance under Equals, provided each nested Copy
        ' and Equals pair is consistent.
        Return Info
    End Function

    ''' <summary>
    ''' Check other object and Return true if same
    ''' </summary>
    ''' <param name="objInfo">object to compare from me</param>
    ''' <returns>true:all values of argument are same as my values false:any value of argument is different</returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CLoadingOption) As Boolean
        ' Every comparison reads through objInfo, so a Nothing argument throws
        ' NullReferenceException rather than returning False.
        With objInfo
            'Hdd
            If Me.Hdd.Equals(.Hdd) = False Then
                Return False
            End If
            'Ssd
            If Me.Ssd.Equals(.Ssd) = False Then
                Return False
            End If
            'Memory
            If Me.Memory.Equals(.Memory) = False Then
                Return False
            End If
            'Duplex
            If Me.Duplex.Equals(.Duplex) = False Then
                Return False
            End If
            'Adf
            If Me.Adf.Equals(.Adf) = False Then
                Return False
            End If
            'InputUnit
            If Me.InputUnit.Equals(.InputUnit) = False Then
                Return False
            End If
            'OutputUnit
            If Me.OutputUnit.Equals(.OutputUnit) = False Then
                Return False
            End If
            'Kmrds
            If Me.Kmrds.Equals(.Kmrds) = False Then
                Return False
            End If
            'ExternalTrackManagementDevice
            If Me.ExternalTrackManagementDevice.Equals(.ExternalTrackManagementDevice) = False Then
                Return False
            End If
            'KeyCounter
            If Me.KeyCounter.Equals(.KeyCounter) = False Then
                Return False
            End If
            'CardAuthenticationDevice
            If Me.CardAuthenticationDevice.Equals(.CardAuthenticationDevice) = False Then
                Return False
            End If
            'BiometricAuthenticationDevice
            If Me.BiometricAuthenticationDevice.Equals(.BiometricAuthenticationDevice) = False Then
                Return False
            End If
            'LoadableDevice
            If Me.LoadableDevice.Equals(.LoadableDevice) = False Then
                Return False
            End If
            'EnableCardType
            If Me.EnableCardType.Equals(.EnableCardType) = False Then
                Return False
            End If
            'BiometricAuthDeviceType
            If Me.BiometricAuthDeviceType.Equals(.BiometricAuthDeviceType) = False Then
                Return False
            End If
        End With
        ' This is reached only when all fifteen fields matched.
        Return True
    End Function

    ''' <summary>
    ''' Check Supporting HDD Function
    ''' </summary>
    ''' <remarks></remarks>
    Public Function IsSupportHddFunction() As Boolean


        ' The result is True when the HDD reports installed, or when the SSD type is Ssd1G. OrElse
        ' skips GetSsdType when the HDD check is already True. Examples: HDD installed gives True;
        ' HDD not installed with SSD type Ssd1G gives True; HDD not installed with any other SSD
        ' type gives False. myHdd or mySsd set to Nothing makes this throw.
        Return Me.myHdd.IsInstalled = True OrElse Me.mySsd.GetSsdType() = CSsd.SsdTypeEnum.Ssd1G

    End Function
#End Region

#Region "Constant"
    Public Const Com_On As String = "On"
    Public Const Com_Off As String = "Off"
#End Region

#Region "Public Properties"
    ''' <summary>
    ''' Hdd Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Hdd() As CHdd
        Set(ByVal Value As CHdd)
            ' The setter takes any CHdd, including Nothing. Because IsSupportHddFunction reads
            ' myHdd directly, that method follows whatever is assigned here.
            Me.myHdd = Value
        End Set
        Get
            Return Me.myHdd
        End Get
    End Property
    Private myHdd As CHdd
    ''' <summary>
    ''' Ssd Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Ssd() As CSsd
        Set(ByVal Value As CSsd)
            ' The Ssd value feeds IsSupportHddFunction through GetSsdType, so replacing it can
            ' change that method's result even when Hdd is unchanged.
            Me.mySsd = Value
        End Set
        Get
            Return Me.mySsd
        End Get
    End Property
    Private mySsd As CSsd
    ''' <summary>
    ''' Memory Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Memory() As CMemory
        Set(ByVal Value As CMemory)
            Me.myMemory = Value
        End Set
        Get
            Return Me.myMemory
        End Get
    End Property
    Private myMemory As CMemory
    ''' <summary>
    ''' Duplex Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Duplex() As CDuplex
        Set(ByVal Value As CDuplex)
            Me.myDuplex = Value
        End Set
        Get
            Return Me.myDuplex
        End Get
    End Property
    Private myDuplex As CDuplex
    ''' <summary>
    ''' Adf Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Adf() As CAdf
        Set(ByVal Value As CAdf)
            Me.myAdf = Value
        End Set
        Get
            Return Me.myAdf
        End Get
    End Property
    Private myAdf As CAdf
    ''' <summary>
    ''' InputUnit Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlElementAttribute(ElementName:="Input")> _
    Public Property InputUnit() As CInputUnit
        Set(ByVal Value As CInputUnit)
            ' The XmlElement attribute above serializes this property as element Input rather than
            ' InputUnit.
            Me.myInputUnit = Value
        End Set
        Get
            Return Me.myInputUnit
        End Get
    End Property
    Private myInputUnit As CInputUnit
    ''' <summary>
    ''' OutputUnit Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlElementAttribute(ElementName:="Output")> _
    Public Property OutputUnit() As COutputUnit
        Set(ByVal Value As COutputUnit)
            ' Likewise, OutputUnit is read and written as element Output in the XML.
            Me.myOutputUnit = Value
        End Set
        Get
            Return Me.myOutputUnit
        End Get
    End Property
    Private myOutputUnit As COutputUnit

    ''' <summary>
    ''' Kmrds Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Kmrds() As String
        Set(ByVal Value As String)
            Me.myKmrds = Value
        End Set
        Get
            Return Me.myKmrds
        End Get
    End Property
    Private myKmrds As String
    ''' <summary>
    ''' ExternalTrackManagementDevice Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ExternalTrackManagementDevice() As String
        Set(ByVal Value As String)
            Me.myExternalTrackManagementDevice = Value
        End Set
        Get
            Return Me.myExternalTrackManagementDevice
        End Get
    End Property
    Private myExternalTrackManagementDevice As String

    ''' <summary>
    ''' KeyCounter Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property KeyCounter() As String
        Set(ByVal Value As String)
            Me.myKeyCounter = Value
        End Set
        Get
            Return Me.myKeyCounter
        End Get
    End Property
    Private myKeyCounter As String
    ''' <summary>
    ''' CardAuthenticationDevice Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property CardAuthenticationDevice() As String
        Set(ByVal Value As String)
            Me.myCardAuthenticationDevice = Value
        End Set
        Get
            Return Me.myCardAuthenticationDevice
        End Get
    End Property
    Private myCardAuthenticationDevice As String

    ''' <summary>
    ''' BiometricAuthenticationDevice Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property BiometricAuthenticationDevice() As String
        Set(ByVal Value As String)
            Me.myBiometricAuthenticationDevice = Value
        End Set
        Get
            Return Me.myBiometricAuthenticationDevice
        End Get
    End Property
    Private myBiometricAuthenticationDevice As String

    ''' <summary>
    ''' LoadableDevice Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property LoadableDevice() As String
        Set(ByVal Value As String)
            Me.myLoadableDevice = Value
        End Set
        Get
            Return Me.myLoadableDevice
        End Get
    End Property
    Private myLoadableDevice As String
    ''' <summary>
    ''' EnableCardType Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <XmlElementAttribute(ElementName:="EnableCardType")> _
    Public Property EnableCardType() As CEnableCardType
        Set(ByVal Value As CEnableCardType)
            ' The attribute above names the element EnableCardType, the same as the property, so
            ' it fixes the name in place even if the property is renamed.
            Me.myEnableCardType = Value
        End Set
        Get
            Return Me.myEnableCardType
        End Get
    End Property
    Private myEnableCardType As CEnableCardType

    ''' <summary>
    ''' BiometricAuthDeviceType Property
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property BiometricAuthDeviceType() As String
        Set(ByVal Value As String)
            ' This is the last field handled by both Copy and Equals. A new field must be added to
            ' the constructor, Copy and Equals together, or clones will drop it and comparisons
            ' will ignore it.
            Me.myBiometricAuthDeviceType = Value
        End Set
        Get
            Return Me.myBiometricAuthDeviceType
        End Get
    End Property
    Private myBiometricAuthDeviceType As String

#End Region

End Class
End Namespace
