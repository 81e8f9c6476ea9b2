' Describes the optional hardware a device has loaded, together with several string settings for
' counters and authentication devices, all serialized under the XML type name Option. The hardware
' covers storage, memory, the duplex unit, the document feeder, input and output units and card
' type settings. Nested option objects come from the Parameter namespace and have their own Copy
' and Equals, which this class calls in turn. The constructor creates every nested object and sets
' every string to "", and Copy, Equals and IsSupportHddFunction all rely on those members being
' non-Nothing. IsSupportHddFunction returns True when the HDD reports itself installed or the
' SSD's type is Ssd1G.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.DetailInfo.Parameter

Namespace AdminSetting.DetailInfo

    ''' <summary>
    ''' The XML type name Option is set here, apart from the class name.
    ''' </summary>
    <XmlType(TypeName:="Option")> Public Class CLoadingOption

        ''' <summary>
        ''' 【プロパティ】HDD
        ''' </summary>
        Private myHdd As CHdd
        ''' <summary>
        ''' Hdd and Ssd are the two members read by IsSupportHddFunction, so changing their types
        ''' also changes that check.
        ''' </summary>
        Public Property Hdd As CHdd
            Get
                Hdd = myHdd
            End Get
            Set(ByVal value As CHdd)
                myHdd = value
            End Set
        End Property

        ''' <summary>
        ''' 【プロパティ】SSD
        ''' </summary>
        Private mySsd As CSsd
        Public Property Ssd As CSsd
            Get
                Ssd = mySsd
            End Get
            Set(ByVal value As CSsd)
                mySsd = value
            End Set
        End Property

        ''' <summary>
        ''' 【プロパティ】Memory
        ''' </summary>
        Private myMemory As CMemory
        Public Property Memory As CMemory
            Get
                Memory = myMemory
            End Get
            Set(ByVal value As CMemory)
                myMemory = value
            End Set
        End Property

        ''' <summary>
        ''' 【プロパティ】Duplex
        ''' </summary>
        Private myDuplex As CDuplex
        Public Property Duplex As CDuplex
            Get
                Duplex = myDuplex
            End Get
            Set(ByVal value As CDuplex)
                myDuplex = value
            End Set
        End Property

        ''' <summary>
        ''' 【プロパティ】Adf
        ''' </summary>
        Private myAdf As CAdf
        Public Property Adf() As CAdf
            Get
                Adf = myAdf
            End Get
            Set(ByVal value As CAdf)
                myAdf = value
            End Set
        End Property

        ''' <summary>
        ''' 【プロパティ】Input Unit
        ''' </summary>
        Private myInputUnit As CInputUnit
        ''' <summary>
        ''' XmlElement names this element Input, so the XML tag differs from the property name
        ''' InputUnit.
        ''' </summary>
        <XmlElement("Input")> Public Property InputUnit() As CInputUnit
            Get
                InputUnit = myInputUnit
            End Get
            Set(ByVal value As CInputUnit)
                myInputUnit = value
            End Set
        End Property

        ''' <summary>
        ''' 【プロパティ】Output Unit
        ''' </summary>
        Private myOutputUnit As COutputUnit
        ''' <summary>
        ''' Likewise, the output unit is written as Output.
        ''' </summary>
        <XmlElement("Output")> Public Property OutputUnit() As COutputUnit
            Get
                OutputUnit = myOutputUnit
            End Get
            Set(ByVal value As COutputUnit)
                myOutputUnit = value
            End Set
        End Property

        ''' <summary>
        ''' 【プロパティ】kmrds
        ''' </summary>
        Private myKmrds As String
        ''' <summary>
        ''' The string members from Kmrds to BiometricAuthDeviceType hold settings as free text.
        ''' Com_On and Com_Off below give the On/Off strings. String.Equals is case-sensitive, so
        ''' "on" does not equal Com_On.
        ''' </summary>
        Public Property Kmrds() As String
            Get
                Kmrds = myKmrds
            End Get
            Set(ByVal value As String)
                myKmrds = value
            End Set
        End Property

        ''' <summary>
        ''' 【プロパティ】ExternalTrackManagementDevice
        ''' </summary>
        Private myExternalTrackManagementDevice As String
        Public Property ExternalTrackManagementDevice() As String
            Get
                ExternalTrackManagementDevice = myExternalTrackManagementDevice
            End Get
            Set(ByVal value As String)
                myExternalTrackManagementDevice = value
            End Set
        End Property

        ''' <summary>
        ''' 【プロパティ】KeyCounter
        ''' </summary>
        Private myKeyCounter As String
        Public Property KeyCounter() As String
            Get
                KeyCounter = myKeyCounter
            End Get
            Set(ByVal value As String)
                myKeyCounter = value
            End Set
        End Property

        ''' <summary>
        ''' 【プロパティ】CardAuthenticationDevice
        ''' </summary>
        Private myCardAuthenticationDevice As String
        Public Property CardAuthenticationDevice() As String
            Get
                CardAuthenticationDevice = myCardAuthenticationDevice
            End Get
            Set(ByVal value As String)
                myCardAuthenticationDevice = value
            End Set
        End Property


        ''' <summary>
        ''' 【プロパティ】Biometric_Authentication_Device
        ''' </summary>
        Private myBiometricAuthenticationDevice As String
        ''' <summary>
        ''' BiometricAuthenticationDevice and BiometricAuthDeviceType are separate strings that are
        ''' copied and compared independently.
        ''' </summary>
        Public Property BiometricAuthenticationDevice() As String
            Get
                BiometricAuthenticationDevice = myBiometricAuthenticationDevice
            End Get
            Set(ByVal value As String)
                myBiometricAuthenticationDevice = value
            End Set
        End Property

        ''' <summary>
        ''' 【プロパティ】LoadableDevice
        ''' </summary>
        Private myLoadableDevice As String
        Public Property LoadableDevice() As String
            Get
                LoadableDevice = myLoadableDevice
            End Get
            Set(ByVal value As String)
                myLoadableDevice = value
            End Set
        End Property

        ''' <summary>
        ''' 【プロパティ】EnableCardType
        ''' </summary>
        Private myEnableCardType As CEnableCardType
        ''' <summary>
        ''' The XmlElement attribute gives the element the same name as the property,
        ''' EnableCardType, so the element name stays the same even if the property is renamed.
        ''' </summary>
        <XmlElement("EnableCardType")> Public Property EnableCardType() As CEnableCardType
            Get
                EnableCardType = myEnableCardType
            End Get
            Set(ByVal value As CEnableCardType)
                myEnableCardType = value
            End Set
        End Property


        ''' <summary>
        ''' 【プロパティ】BiometricAuth Drive Type
        ''' </summary>
        Private myBiometricAuthDeviceType As String
        Public Property BiometricAuthDeviceType() As String
            Get
                BiometricAuthDeviceType = myBiometricAuthDeviceType
            End Get
            Set(ByVal value As String)
                myBiometricAuthDeviceType = value
            End Set
        End Property


        ''' <summary>
        ''' Constants are static, so XmlSerializer does not write them.
        ''' </summary>
        Public Const Com_On As String = "On"
        Public Const Com_Off As String = "Off"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Every nested option gets a new instance, so Copy, Equals and IsSupportHddFunction
            ' can call into them on a freshly built object. XML that lacks an element keeps this
            ' default.
            Me.myHdd = New CHdd
            Me.mySsd = New CSsd
            Me.myMemory = New CMemory
            Me.myDuplex = New CDuplex
            Me.myAdf = New CAdf
            Me.myInputUnit = New CInputUnit
            Me.myOutputUnit = New COutputUnit
            ' Strings start at "" rather than Nothing, so Equals can call String.Equals on them
            ' directly.
            Me.myKmrds = ""
            Me.myExternalTrackManagementDevice = ""
            Me.myKeyCounter = ""
            Me.myCardAuthenticationDevice = ""
            Me.myBiometricAuthenticationDevice = ""
            Me.myLoadableDevice = ""
            Me.myEnableCardType = New CEnableCardType
            Me.myBiometricAuthDeviceType = ""
        End Sub


        ''' <summary>
        ''' コピーメソッド。属性値を全てコピーする。
        ''' </summary>
        Public Function Copy() As CLoadingOption
            ' The defaults from the constructor are all overwritten below.
            Dim ret As New CLoadingOption

            With ret
                ' Nested options are duplicated through their own Copy methods, and a Nothing
                ' member makes this line throw.
                .Hdd = Me.Hdd.Copy
                .Ssd = Me.Ssd.Copy
                .Memory = Me.Memory.Copy
                .Duplex = Me.Duplex.Copy
                .Adf = Me.Adf.Copy
                .InputUnit = Me.InputUnit.Copy
                .OutputUnit = Me.OutputUnit.Copy
                ' Strings are immutable, so copying the reference gives an independent value.
                .Kmrds = Me.Kmrds
                .ExternalTrackManagementDevice = Me.ExternalTrackManagementDevice
                .KeyCounter = Me.KeyCounter
                .CardAuthenticationDevice = Me.CardAuthenticationDevice
                .BiometricAuthenticationDevice = Me.BiometricAuthenticationDevice
                .LoadableDevice = Me.LoadableDevice
                .EnableCardType = Me.EnableCardType.Copy
                .BiometricAuthDeviceType = Me.BiometricAuthDeviceType
            End With
            Copy = ret
        End Function

        ''' <summary>
        ''' オブジェクトが等しいかの判定を行う
        ''' </summary>
        Public Function Equals(ByVal objInfo As CLoadingOption) As Boolean

            ' objInfo must not be Nothing. Checks follow the same order as Copy and stop at the
            ' first mismatch. Nested objects use their own Equals and strings use an ordinal
            ' String.Equals, so Kmrds "On" against "on" returns False at the eighth check.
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
            ' Reached only after all fifteen checks pass.
            Return True
        End Function


        ''' <summary>
        ''' manage送信リクエストに含むかをチェックする
        ''' </summary>
        Public Function IsSupportHddFunction() As Boolean
            ' The HDD check runs first and takes precedence: an installed HDD returns True without
            ' looking at the SSD. The method reads the private fields, which are the same objects
            ' the Hdd and Ssd properties expose.
            If Me.myHdd.IsInstalled Then
                Return True
            End If

            ' SSDが導入済みかを判定
            If Me.mySsd.GetSsdType = CSsd.SsdTypeEnum.Ssd1G Then
                ' An SSD of type Ssd1G is enough on its own. For example, no HDD installed plus an
                ' Ssd1G SSD returns True.
                Return True
            End If

            ' Reached when no HDD is installed and the SSD type is anything other than Ssd1G.
            Return False

        End Function

    End Class
End Namespace
