' Describes what is fitted or enabled on a device, serialized as an XML "Option" type. It uses
' nested objects for Hdd, Ssd, Memory, Duplex, Adf, the input and output units and the enabled
' card types, plus plain strings for the remaining items. The constructor fills every slot. Copy
' builds a new instance by calling each nested object's Copy and assigning the strings, and Equals
' compares slot by slot until the first difference. IsSupportHddFunction reads the Hdd and Ssd
' parts to give a single yes/no answer, and CSensor holds one colour-space string with its own
' default, Copy, Equals and IsColor test.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.DetailInfo.Parameter


Namespace AdminSetting.DetailInfo


    ''' <summary>
    ''' option loading 
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(TypeName:="Option")> _
    Public Class CLoadingOption
        ''' <summary>
        ''' Named "On" and "Off" strings. No member of this class checks the string properties
        ''' against them, so any text that is set is kept.
        ''' </summary>
        Public Const Com_On As String = "On"
        Public Const Com_Off As String = "Off"

        ''' <summary>
        ''' These object fields are created in the constructor and are duplicated only through their
        ''' own Copy methods, so a copy never shares them with the source.
        ''' </summary>
        Private myHdd As CHdd
        Private mySsd As CSsd
        Private myMemory As CMemory
        Private myDuplex As CDuplex
        Private myAdf As CAdf
        Private myInputUnit As CInputUnit
        Private myOutputUnit As COutputUnit
        ''' <summary>
        ''' The remaining settings are plain strings. Each starts as "" and is compared ordinally
        ''' and case-sensitively in Equals.
        ''' </summary>
        Private myKmrds As String
        Private myExternalTrackManagementDevice As String
        Private myKeyCounter As String
        Private myCardAuthenticationDevice As String
        Private myBiometricAuthenticationDevice As String
        Private myLoadableDevice As String
        Private myEnableCardType As CEnableCardType
        Private myBiometricAuthDeviceType As String

        Public Property Hdd() As CHdd
            Get
                Return myHdd
            End Get
            Set(ByVal value As CHdd)
                myHdd = value
            End Set
        End Property

        Public Property Ssd() As CSsd
            Get
                Return mySsd
            End Get
            Set(ByVal value As CSsd)
                mySsd = value
            End Set
        End Property

        Public Property Memory() As CMemory
            Get
                Return myMemory
            End Get
            Set(ByVal value As CMemory)
                myMemory = value
            End Set
        End Property

        Public Property Duplex() As CDuplex
            Get
                Return myDuplex
            End Get
            Set(ByVal value As CDuplex)
                myDuplex = value
            End Set
        End Property

        Public Property Adf() As CAdf
            Get
                Return myAdf
            End Get
            Set(ByVal value As CAdf)
                myAdf = value
            End Set
        End Property

        ''' <summary>
        ''' The XML element is named "Input" rather than InputUnit; the OutputUnit property below
        ''' likewise maps to "Output".
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(ElementName:="Input")> _
        Public Property InputUnit() As CInputUnit
            Get
                Return myInputUnit
            End Get
            Set(ByVal value As CInputUnit)
                myInputUnit = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(ElementName:="Output")> _
        Public Property OutputUnit() As COutputUnit
            Get
                Return myOutputUnit
            End Get
            Set(ByVal value As COutputUnit)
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
        ''' The given element name matches the property name, so this attribute produces the same
        ''' XML as the default mapping.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(ElementName:="EnableCardType")> _
        Public Property EnableCardType() As CEnableCardType
            Get
                Return myEnableCardType
            End Get
            Set(ByVal value As CEnableCardType)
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
        ''' Parameterless for XmlSerializer. Filling every slot means an element missing from the
        ''' XML leaves a usable default rather than Nothing, and Copy, Equals and
        ''' IsSupportHddFunction all depend on that.
        ''' </summary>
        Public Sub New()
            myHdd = New CHdd()
            mySsd = New CSsd()
            myMemory = New CMemory()
            myDuplex = New CDuplex()
            myAdf = New CAdf()
            myInputUnit = New CInputUnit()
            myOutputUnit = New COutputUnit()

            myKmrds = ""
            myExternalTrackManagementDevice = ""
            myKeyCounter = ""
            myCardAuthenticationDevice = ""
            myBiometricAuthenticationDevice = ""
            myLoadableDevice = ""
            myEnableCardType = New CEnableCardType()
            myBiometricAuthDeviceType = ""

        End Sub

        Public Function Copy() As CLoadingOption
            ' Nested parts are replaced by their own Copy results and strings are assigned
            ' directly, which overwrites every default the constructor set.
            Dim info As New CLoadingOption()

            With info
                .Hdd = Hdd.Copy
                .Ssd = Ssd.Copy
                .Memory = Memory.Copy
                .Duplex = Duplex.Copy
                .Adf = Adf.Copy
                .InputUnit = InputUnit.Copy
                .OutputUnit = OutputUnit.Copy
                .Kmrds = Kmrds
                .ExternalTrackManagementDevice = ExternalTrackManagementDevice
                .KeyCounter = KeyCounter
                .CardAuthenticationDevice = CardAuthenticationDevice
                .BiometricAuthenticationDevice = BiometricAuthenticationDevice
                .LoadableDevice = LoadableDevice
                .EnableCardType = EnableCardType.Copy
                .BiometricAuthDeviceType = BiometricAuthDeviceType
            End With
            Return info

        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, and every member on this side must be set. The fifteen
        ''' checks run in declaration order and stop at the first False.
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
        ''' Judge whether support HDD function
        ''' </summary>
        Public Function IsSupportHddFunction() As Boolean
            ' Reads the fields directly, so Hdd and Ssd must not have been set to Nothing. An
            ' installed HDD returns True without looking at the SSD.
            If myHdd.IsInstalled Then
                Return True
            End If
            ' Otherwise only the Ssd1G SSD type counts. With no HDD installed and GetSsdType
            ' returning Ssd1G the result is True, and any other SSD type gives False.
            If mySsd.GetSsdType = CSsd.SsdTypeEnum.Ssd1G Then
                Return True
            End If
            Return False
        End Function

    End Class


    ''' <summary>
    ''' Holds one colour-space string. Unlike the other classes here, it carries no XML type
    ''' attribute, so it serializes under its class name.
    ''' </summary>
    Public Class CSensor


        ''' <summary>
        ''' This constant serves both as the constructor default and as the only value IsColor
        ''' accepts, so changing it changes both.
        ''' </summary>
        Private Const COLORSPACE_COLOR As String = "FullColor"

        Private myColorSpace As String

        Public Property ColorSpace() As String
            Get
                Return myColorSpace
            End Get
            Set(ByVal value As String)
                myColorSpace = value
            End Set
        End Property

        Public Sub New()
            myColorSpace = COLORSPACE_COLOR
        End Sub

        '/ <summary>
        '/ Copy class
        '/ </summary>
        Public Function Copy() As CSensor
            Dim info As New CSensor
            With info
                .ColorSpace = ColorSpace
            End With
            Return info
        End Function
        '/ <summary>
        '/ Compare 2 class
        '/ </summary>
        '/ <param name="objInfo">right value</param>
        '/ <returns>true:equal</returns>
        Public Function Equals(ByVal objInfo As CSensor) As Boolean
            ' objInfo must not be Nothing, and ColorSpace on this side must be set. The ordinal
            ' comparison treats "fullcolor" and "FullColor" as different.
            If Not ColorSpace.Equals(objInfo.ColorSpace) Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Returns True only for the exact string "FullColor". Nothing or "" gives False, and any
        ''' other value, such as "fullcolor", falls through to False.
        ''' </summary>
        Public ReadOnly Property IsColor() As Boolean
            Get
                ' The Nothing test comes first, so the getter returns False instead of calling
                ' Equals on a missing value.
                If myColorSpace Is Nothing OrElse "".Equals(myColorSpace) Then
                    Return False
                ElseIf COLORSPACE_COLOR.Equals(myColorSpace) Then
                    Return True
                End If
                Return False
            End Get
        End Property

    End Class

End Namespace
