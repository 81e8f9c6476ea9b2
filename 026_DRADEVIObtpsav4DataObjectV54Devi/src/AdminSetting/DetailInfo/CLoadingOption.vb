' Describes the optional units reported for a device, serialized under the XML type name Option.
' It holds HDD, SSD, memory, duplex, Adf and input/output units as nested objects, plus string
' settings for counters and authentication devices. The constructor creates every nested object
' and sets every string to empty; Copy and Equals rely on this because they call members on each
' property directly. Copy asks each nested object for its own Copy, and Equals compares property
' by property in declaration order. IsSupportHddFunction combines the HDD and SSD objects into one
' answer.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.DetailInfo.Parameter

Namespace AdminSetting.DetailInfo
    ''' <summary>
    ''' The XML type name is Option rather than the class name.
    ''' </summary>
    <XmlType(TypeName:="Option")> _
    Public Class CLoadingOption
        '''<summary>オン</summary>
        Public Const Com_On As String = "On"
        '''<summary>オフ</summary>
        Public Const Com_Off As String = "Off"
        ''' <summary>
        ''' The nested objects are created in the constructor, and the string fields start empty.
        ''' </summary>
        Private myHdd As CHdd
        Private mySsd As CSsd
        Private myMemory As CMemory
        Private myDuplex As CDuplex
        Private myAdf As CAdf
        Private myInputUnit As CInputUnit
        Private myOutputUnit As COutputUnit
        ''' <summary>
        ''' The string setters accept any value. Nothing ties them to the class's Com_On and Com_Off
        ''' constants, which supply the strings On and Off.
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
        ''' This property is serialized as an Input element rather than InputUnit, and the next
        ''' property is likewise written as Output. Changing either name breaks XML written with the
        ''' current names.
        ''' </summary>
        <XmlElement(ElementName:="Input")> _
        Public Property InputUnit() As CInputUnit
            Get
                Return Me.myInputUnit
            End Get
            Set(ByVal value As CInputUnit)
                Me.myInputUnit = value
            End Set
        End Property

        <XmlElement(ElementName:="Output")> _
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
        ''' The ElementName repeats the property name, so the element is EnableCardType with or
        ''' without the attribute.
        ''' </summary>
        <XmlElement(ElementName:="EnableCardType")> _
        Public Property EnableCardType() As CEnableCardType
            Get
                Return Me.myEnableCardType
            End Get
            Set(ByVal value As CEnableCardType)
                Me.myEnableCardType = value
            End Set
        End Property

        ''' <summary>外部認証デバイスタイプ</summary>
        Public Property BiometricAuthDeviceType() As String
            Get
                Return Me.myBiometricAuthDeviceType
            End Get
            Set(ByVal value As String)
                Me.myBiometricAuthDeviceType = value
            End Set
        End Property

        ''' <summary>
        ''' Creates each nested object so Copy, Equals and IsSupportHddFunction can call into them
        ''' on a new or freshly deserialized instance. Elements missing from the XML keep these
        ''' defaults.
        ''' </summary>
        Public Sub New()
            ''--- パラメータ初期化 ------------------------------
            Me.myHdd = New CHdd()
            Me.mySsd = New CSsd()
            Me.myMemory = New CMemory()
            Me.myDuplex = New CDuplex()
            Me.myAdf = New CAdf()
            Me.myInputUnit = New CInputUnit
            Me.myOutputUnit = New COutputUnit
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
        ''' Builds a new instance and replaces each constructor-made nested object with that
        ''' object's own Copy. It then assigns the strings, which are immutable and so may be
        ''' shared. How deep the nested copies go depends on those classes.
        ''' </summary>
        Public Function Copy() As CLoadingOption
            Dim objLoadingOption As New CLoadingOption
            With objLoadingOption
                .Hdd = Me.Hdd.Copy
                .Ssd = Me.Ssd.Copy
                .Memory = Me.Memory.Copy
                .Duplex = Me.Duplex.Copy
                .Adf = Me.Adf.Copy()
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
            Return objLoadingOption
        End Function

        ''' <summary>
        ''' Compares all fifteen properties in declaration order and returns False at the first that
        ''' differs. Nested objects use their own Equals, and strings use the ordinal,
        ''' case-sensitive String.Equals. A Nothing objInfo, or a Nothing property on this instance,
        ''' throws NullReferenceException when reached.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CLoadingOption) As Boolean
            With objInfo
                '' 全てのプロパティが等しいかチェック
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
            ' This is reached only when all fifteen checks passed.
            Return True
        End Function

        ''' <summary>
        ''' HDD機能が搭載されているかを返す
        ''' </summary>
        ''' <returns>
        ''' HDD機能搭載チェック結果
        ''' </returns>
        Public Function IsSupportHddFunction() As Boolean
            ' An installed HDD answers True at once, so the SSD is not consulted. The method reads
            ' the fields rather than the properties, which gives the same result because the
            ' getters just return them.
            If Me.myHdd.IsInstalled Then
                Return True
            End If

            ' Without an installed HDD, only an SSD whose GetSsdType is SsdTypeEnum.Ssd1G counts;
            ' any other SSD type falls through to False.
            If Me.mySsd.GetSsdType = CSsd.SsdTypeEnum.Ssd1G Then
                Return True
            End If

            ' For example, no HDD installed and an SSD of a type other than Ssd1G gives False
            ' here.
            Return False
        End Function

    End Class
End Namespace
