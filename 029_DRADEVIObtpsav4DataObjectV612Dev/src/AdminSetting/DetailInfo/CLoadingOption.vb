' Describes the options fitted to a device: nested objects for Hdd, Ssd, memory, duplex, Adf and
' the input and output units, plus string settings for counters and authentication devices,
' serialized to XML as type Option. Copy and Equals visit all fifteen members in the same order.
' They call each nested object's own Copy and Equals and compare strings case-sensitively.
' IsSupportHddFunction reads the Hdd and Ssd members to decide whether HDD-related information
' applies; either an installed Hdd or an Ssd1G type is enough.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.DetailInfo.Parameter


Namespace AdminSetting.DetailInfo

''' <summary>
''' The XML type name Option replaces the class name; no namespace is set here.
''' </summary>
<System.Xml.Serialization.XmlType(TypeName:="Option")> _
Public Class CLoadingOption

    ''' <summary>
    ''' Nested option objects start as new instances, so Copy, Equals and IsSupportHddFunction can
    ''' call into them unless a setter or the deserializer assigns Nothing.
    ''' </summary>
    Private myHdd As New CHdd()
    Private mySsd As New CSsd()
    Private myMemory As New CMemory()
    Private myDuplex As New CDuplex()
    Private myAdf As New CAdf()
    Private myInputUnit As New CInputUnit()
    Private myOutputUnit As New COutputUnit()
    ''' <summary>
    ''' String settings default to an empty string, which Equals needs because it calls Equals on
    ''' this instance's values.
    ''' </summary>
    Private myKmrds As String = ""
    Private myExternalTrackManagementDevice As String = ""
    Private myKeyCounter As String = ""
    Private myCardAuthenticationDevice As String = ""
    Private myBiometricAuthenticationDevice As String = ""
    Private myLoadableDevice As String = ""
    Private myEnableCardType As New CEnableCardType
    Private myBiometricAuthDeviceType As String = ""

    ''' <summary>
    ''' Text values On and Off. The string properties accept any text, and because String.Equals is
    ''' case-sensitive, "on" would not match Com_On.
    ''' </summary>
    Public Const Com_On As String = "On"
    Public Const Com_Off As String = "Off"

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
    ''' The XML elements Input and Output carry these two properties; the property names themselves
    ''' do not appear in the XML.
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
    ''' Names the element EnableCardType explicitly, which is the same name the property would give
    ''' by default.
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


    ''' <summary>
    ''' Each nested member's Copy needs a non-Nothing source; strings are assigned directly because
    ''' they are immutable. A member added to the class must be added here and in Equals, or the
    ''' copy silently keeps its default value.
    ''' </summary>
    Public Function Copy() As CLoadingOption
        Dim Info As New CLoadingOption()

        With Info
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
            .EnableCardType = Me.EnableCardType.Copy()
            .BiometricAuthDeviceType = Me.BiometricAuthDeviceType

        End With

        Return Info
    End Function

    ''' <summary>
    ''' objInfo must not be Nothing. The seven unit objects are compared first, then the strings,
    ''' with EnableCardType among them near the end. The method returns False at the first mismatch,
    ''' so an Hdd difference decides the result before any string is read.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CLoadingOption) As Boolean
        With objInfo
            If Not Me.Hdd.Equals(.Hdd) Then Return False
            If Not Me.Ssd.Equals(.Ssd) Then Return False
            If Not Me.Memory.Equals(.Memory) Then Return False
            If Not Me.Duplex.Equals(.Duplex) Then Return False
            If Not Me.Adf.Equals(.Adf) Then Return False
            If Not Me.InputUnit.Equals(.InputUnit) Then Return False
            If Not Me.OutputUnit.Equals(.OutputUnit) Then Return False
            If Not Me.Kmrds.Equals(.Kmrds) Then Return False
            If Not Me.ExternalTrackManagementDevice.Equals(.ExternalTrackManagementDevice) Then Return False
            If Not Me.KeyCounter.Equals(.KeyCounter) Then Return False
            If Not Me.CardAuthenticationDevice.Equals(.CardAuthenticationDevice) Then Return False
            If Not Me.BiometricAuthenticationDevice.Equals(.BiometricAuthenticationDevice) Then Return False
            If Not Me.LoadableDevice.Equals(.LoadableDevice) Then Return False
            If Not Me.EnableCardType.Equals(.EnableCardType) Then Return False
            If Not Me.BiometricAuthDeviceType.Equals(.BiometricAuthDeviceType) Then Return False
        End With

        Return True
    End Function

    ''' <summary>
    ''' HDD関連情報取得可否取得関数
    ''' </summary>
    ''' <returns>True:取得する False:取得しない</returns>
    ''' <remarks></remarks>
    Public Function IsSupportHddFunction() As Boolean

        ' 内蔵HDDの有無を確認する
        If Me.myHdd.IsInstalled Then
            ' An installed Hdd is enough on its own, whatever the Ssd holds; the Ssd is not
            ' consulted.
            Return True
        End If

        ' 1Gは内蔵HDD代替品
        If Me.mySsd.GetSsdType = CSsd.SsdTypeEnum.Ssd1G Then
            ' Only the Ssd1G type counts. For example, no Hdd together with an Ssd of any other
            ' type falls through to False.
            Return True
        End If

        ' Reached only when the Hdd is not installed and the Ssd type is not Ssd1G.
        Return False

    End Function

End Class

End Namespace
