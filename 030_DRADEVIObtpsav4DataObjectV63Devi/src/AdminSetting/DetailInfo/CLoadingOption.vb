' Describes the optional parts and attached devices of a device, serialized as an Option XML
' element. Seven parts and the card-type setting are nested objects from the Parameter namespace,
' created by their field initializers so that Copy and Equals can call into them without null
' checks; the other fields are strings starting as "". Copy and Equals walk the same fifteen
' members in the same order, using each nested object's own Copy and Equals and handling the
' strings directly. IsSupportHddFunction combines the HDD and SSD parts into one answer.
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo

    ''' <summary>
    ''' Option要素を定義したクラス
    ''' </summary>
    <XmlType(TypeName:="Option")> _
    Public Class CLoadingOption

#Region "定数定義"
        ''' <summary>オプション有り</summary>
        Public Const Com_On As String = "On"
        ''' <summary>オプション無し</summary>
        Public Const Com_Off As String = "Off"
#End Region

#Region "プロパティ"
        ''' <summary>
        ''' HDD 要素
        ''' </summary>
        ''' <remarks>C_Class_Hdd</remarks>
        Private myHdd As Parameter.CHdd = New Parameter.CHdd
        ''' <summary>
        ''' The setters of the nested-object properties accept any value, including Nothing; a
        ''' Nothing member makes Copy and Equals throw, since both call methods on it.
        ''' </summary>
        Public Property Hdd() As Parameter.CHdd
            Get
                Return myHdd
            End Get
            Set(ByVal Value As Parameter.CHdd)
                myHdd = Value
            End Set
        End Property

        ''' <summary>
        ''' SSD 要素
        ''' </summary>
        ''' <remarks>C_Class_Ssd</remarks>
        Private mySsd As Parameter.CSsd = New Parameter.CSsd
        Public Property Ssd() As Parameter.CSsd
            Get
                Return mySsd
            End Get
            Set(ByVal Value As Parameter.CSsd)
                mySsd = Value
            End Set
        End Property

        ''' <summary>
        ''' Memory 要素
        ''' </summary>
        ''' <remarks>C_Class_Memory</remarks>
        Private myMemory As Parameter.CMemory = New Parameter.CMemory
        Public Property Memory() As Parameter.CMemory
            Get
                Return myMemory
            End Get
            Set(ByVal Value As Parameter.CMemory)
                myMemory = Value
            End Set
        End Property

        ''' <summary>
        ''' Duplex 要素
        ''' </summary>
        ''' <remarks>C_Class_Duplex</remarks>
        Private myDuplex As Parameter.CDuplex = New Parameter.CDuplex
        Public Property Duplex() As Parameter.CDuplex
            Get
                Return myDuplex
            End Get
            Set(ByVal Value As Parameter.CDuplex)
                myDuplex = Value
            End Set
        End Property

        ''' <summary>
        ''' Adf 要素
        ''' </summary>
        ''' <remarks>C_Class_Adf</remarks>
        Private myAdf As Parameter.CAdf = New Parameter.CAdf
        Public Property Adf() As Parameter.CAdf
            Get
                Return myAdf
            End Get
            Set(ByVal Value As Parameter.CAdf)
                myAdf = Value
            End Set
        End Property

        ''' <summary>
        ''' Input 要素
        ''' </summary>
        ''' <remarks>C_Class_Input</remarks>
        Private myInputUnit As Parameter.CInputUnit = New Parameter.CInputUnit
        ''' <summary>
        ''' Serializes this property under the element name "Input" instead of the property name, so
        ''' renaming the property leaves the XML unchanged; a different name here would leave an
        ''' existing Input element unread.
        ''' </summary>
        <XmlElement(ElementName:="Input")> _
        Public Property InputUnit() As Parameter.CInputUnit
            Get
                Return myInputUnit
            End Get
            Set(ByVal Value As Parameter.CInputUnit)
                myInputUnit = Value
            End Set
        End Property

        ''' <summary>
        ''' Output 要素
        ''' </summary>
        ''' <remarks>C_Class_Output</remarks>
        Private myOutputUnit As Parameter.COutputUnit = New Parameter.COutputUnit
        ''' <summary>
        ''' Serializes this property under the element name "Output" instead of the property name,
        ''' so renaming the property leaves the XML unchanged.
        ''' </summary>
        <XmlElement(ElementName:="Output")> _
        Public Property OutputUnit() As Parameter.COutputUnit
            Get
                Return myOutputUnit
            End Get
            Set(ByVal Value As Parameter.COutputUnit)
                myOutputUnit = Value
            End Set
        End Property

        ''' <summary>
        ''' Kmrds
        ''' </summary>
        ''' <remarks>KMRDS要素</remarks>
        Private myKmrds As String = ""
        ''' <summary>
        ''' Kept as raw text; neither the setter nor Equals interprets it, so "On" and "on" count as
        ''' different values. The same holds for the other string members below.
        ''' </summary>
        Public Property Kmrds() As String
            Get
                Return myKmrds
            End Get
            Set(ByVal Value As String)
                myKmrds = Value
            End Set
        End Property

        ''' <summary>
        ''' ExternalTrackManagementDevice
        ''' </summary>
        ''' <remarks>ExternalTrackManagementDevice</remarks>
        Private myExternalTrackManagementDevice As String = ""
        Public Property ExternalTrackManagementDevice() As String
            Get
                Return myExternalTrackManagementDevice
            End Get
            Set(ByVal Value As String)
                myExternalTrackManagementDevice = Value
            End Set
        End Property

        ''' <summary>
        ''' KeyCounter
        ''' </summary>
        ''' <remarks>KeyCounter要素</remarks>
        Private myKeyCounter As String = ""
        Public Property KeyCounter() As String
            Get
                Return myKeyCounter
            End Get
            Set(ByVal Value As String)
                myKeyCounter = Value
            End Set
        End Property

        ''' <summary>
        ''' CardAuthenticationDevice
        ''' </summary>
        ''' <remarks>CardAuthenticationDevice要素</remarks>
        Private myCardAuthenticationDevice As String = ""
        Public Property CardAuthenticationDevice() As String
            Get
                Return myCardAuthenticationDevice
            End Get
            Set(ByVal Value As String)
                myCardAuthenticationDevice = Value
            End Set
        End Property

        ''' <summary>
        ''' BiometricAuthenticationDevice
        ''' </summary>
        ''' <remarks>BiometricAuthenticationDevice要素</remarks>
        Private myBiometricAuthenticationDevice As String = ""
        Public Property BiometricAuthenticationDevice() As String
            Get
                Return myBiometricAuthenticationDevice
            End Get
            Set(ByVal Value As String)
                myBiometricAuthenticationDevice = Value
            End Set
        End Property

        ''' <summary>
        ''' LoadableDevice
        ''' </summary>
        ''' <remarks>LoadableDevice要素</remarks>
        Private myLoadableDevice As String = ""
        Public Property LoadableDevice() As String
            Get
                Return myLoadableDevice
            End Get
            Set(ByVal Value As String)
                myLoadableDevice = Value
            End Set
        End Property

        ''' <summary>
        ''' EnableCardType
        ''' </summary>
        ''' <remarks>C_Class_EnableCardType</remarks>
        Private myEnableCardType As Parameter.CEnableCardType = New Parameter.CEnableCardType
        ''' <summary>
        ''' The element name matches the property name, so the attribute only pins it; renaming the
        ''' property would not change the XML.
        ''' </summary>
        <XmlElement(ElementName:="EnableCardType")> _
        Public Property EnableCardType() As Parameter.CEnableCardType
            Get
                Return myEnableCardType
            End Get
            Set(ByVal Value As Parameter.CEnableCardType)
                myEnableCardType = Value
            End Set
        End Property

        ''' <summary>
        ''' BiometricAuthDeviceType
        ''' </summary>
        ''' <remarks>BiometricAuthDeviceType要素</remarks>
        Private myBiometricAuthDeviceType As String = ""
        Public Property BiometricAuthDeviceType() As String
            Get
                Return myBiometricAuthDeviceType
            End Get
            Set(ByVal Value As String)
                myBiometricAuthDeviceType = Value
            End Set
        End Property
#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' 初期化を行います。
        ''' </summary>
        Public Sub New()
            ' The field initializers have already created every nested object and set every string
            ' to "", so a new instance has no Nothing members unless a setter later assigns one.
            Return
        End Sub
#End Region

#Region "メソッド"
        ''' <summary>
        ''' 自身のコピーを行います。
        ''' </summary>
        ''' <returns>コピー後のCLoadingOption</returns>
        Public Function Copy() As CLoadingOption
            ' Nested members take the result of their own Copy, and strings are assigned directly.
            ' Every property must be listed here, or the omitted one keeps its constructor default
            ' in the copy (a fresh nested object or "").
            Dim tmp As CLoadingOption = New CLoadingOption

            With tmp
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

            Return tmp
        End Function

        ''' <summary>
        ''' 他のCLoadingOptionクラスと比較をして結果を返します。
        ''' </summary>
        ''' <param name="objInfo">比較を行うCLoadingOptionクラス</param>
        ''' <returns>比較の結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CLoadingOption) As Boolean
            ' Checks members in the same order as Copy and returns False at the first difference,
            ' so later members are not compared. Nested members use their own Equals, and strings
            ' are compared ordinally and case-sensitively. objInfo must not be Nothing.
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
            ' Reached only when all fifteen members match.
            Return True
        End Function

        ''' <summary>
        ''' HDD機能をサポートするかどうかを取得します。
        ''' </summary>
        ''' <returns>サポートの有無</returns>
        Public Function IsSupportHddFunction() As Boolean
            ' An installed HDD is enough on its own; the SSD is consulted only when none is
            ' installed. For example, with IsInstalled False and GetSsdType returning Ssd1G the
            ' result is True, while any other SSD type gives False.
            If myHdd.IsInstalled Then
                '内蔵HDDあり
                Return True
            Else
                ' Only this one SSD type stands in for a missing HDD; every other type falls
                ' through to False.
                If mySsd.GetSsdType = Parameter.CSsd.SsdTypeEnum.Ssd1G Then
                    Return True
                End If
            End If

            ' Reached when no HDD is installed and the SSD type is not Ssd1G.
            Return False
        End Function
#End Region

    End Class

End Namespace
