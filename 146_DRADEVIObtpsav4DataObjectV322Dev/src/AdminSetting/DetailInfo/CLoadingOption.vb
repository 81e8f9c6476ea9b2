' Describes the options fitted to a device. It holds six nested parameter objects for disk,
' memory, duplex unit, document feeder, input and output units, then six option strings and a
' card-type object. XmlSerializer writes the class under the type name Option and renames
' InputUnit and OutputUnit to the Input and Output elements. Copy rebuilds every nested object
' through its own Copy and assigns the strings directly. Equals compares the same thirteen members
' in the same order and returns False at the first mismatch.
Namespace AdminSetting.DetailInfo
    ''' <summary>オプション(搭載オプション)</summary>
    <System.Xml.Serialization.XmlType(TypeName:="Option")> _
    Public Class CLoadingOption

        ''' <summary>
        ''' The nested objects are created eagerly because Copy and Equals call their members
        ''' without a Nothing check; a Nothing assigned through a setter makes either method throw
        ''' NullReferenceException.
        ''' </summary>
        Private myHdd As New DetailInfo.Parameter.CHdd
        ''' <summary>ハードディスク</summary>
        ''' <value>[CHdd] ハードディスク</value>
        ''' <returns>[CHdd] ハードディスク</returns>
        Public Property Hdd() As DetailInfo.Parameter.CHdd
            Get
                Return myHdd
            End Get
            Set(ByVal Value As DetailInfo.Parameter.CHdd)
                myHdd = Value
            End Set
        End Property

        Private myMemory As New DetailInfo.Parameter.CMemory
        ''' <summary>メモリ</summary>
        ''' <value>[CMemory] メモリ</value>
        ''' <returns>[CMemory] メモリ</returns>
        Public Property Memory() As DetailInfo.Parameter.CMemory
            Get
                Return myMemory
            End Get
            Set(ByVal Value As DetailInfo.Parameter.CMemory)
                myMemory = Value
            End Set
        End Property

        Private myDuplex As New DetailInfo.Parameter.CDuplex
        ''' <summary>両面/中とじユニット</summary>
        ''' <value>[CDuplex] 両面/中とじユニット</value>
        ''' <returns>[CDuplex] 両面/中とじユニット</returns>
        Public Property Duplex() As DetailInfo.Parameter.CDuplex
            Get
                Return myDuplex
            End Get
            Set(ByVal Value As DetailInfo.Parameter.CDuplex)
                myDuplex = Value
            End Set
        End Property

        Private myAdf As New DetailInfo.Parameter.CAdf
        ''' <summary>ADF(両面原稿送り装置)</summary>
        ''' <value>[CAdf] ADF(両面原稿送り装置)</value>
        ''' <returns>[CAdf] ADF(両面原稿送り装置)</returns>
        Public Property Adf() As DetailInfo.Parameter.CAdf
            Get
                Return myAdf
            End Get
            Set(ByVal Value As DetailInfo.Parameter.CAdf)
                myAdf = Value
            End Set
        End Property

        ''' <summary>
        ''' Held as a CInputUnit but serialized as the Input element, through the XmlElement
        ''' attribute on the property.
        ''' </summary>
        Private myInputUnit As New DetailInfo.Parameter.CInputUnit
        ''' <summary>給紙ユニット</summary>
        ''' <value>[CInputUnit] 給紙ユニット</value>
        ''' <returns>[CInputUnit] 給紙ユニット</returns>
        <System.Xml.Serialization.XmlElement(ElementName:="Input")> _
        Public Property InputUnit() As DetailInfo.Parameter.CInputUnit
            Get
                Return myInputUnit
            End Get
            Set(ByVal Value As DetailInfo.Parameter.CInputUnit)
                myInputUnit = Value
            End Set
        End Property

        ''' <summary>
        ''' Serialized as the Output element by the attribute on the property, the counterpart of
        ''' Input above.
        ''' </summary>
        Private myOutputUnit As New DetailInfo.Parameter.COutputUnit
        ''' <summary>排紙ユニット</summary>
        ''' <value>[COutputUnit] 排紙ユニット</value>
        ''' <returns>[COutputUnit] 排紙ユニット</returns>
        <System.Xml.Serialization.XmlElement(ElementName:="Output")> _
        Public Property OutputUnit() As DetailInfo.Parameter.COutputUnit
            Get
                Return myOutputUnit
            End Get
            Set(ByVal Value As DetailInfo.Parameter.COutputUnit)
                myOutputUnit = Value
            End Set
        End Property

        ''' <summary>
        ''' The option strings from here on start empty and are stored as given; no setter restricts
        ''' them to particular values.
        ''' </summary>
        Private myKmrds As String = ""
        ''' <summary>KMRDS</summary>
        ''' <value>[String] KMRDS</value>
        ''' <returns>[String] KMRDS</returns>
        Public Property Kmrds() As String
            Get
                Return myKmrds
            End Get
            Set(ByVal Value As String)
                myKmrds = Value
            End Set
        End Property

        Private myExternalTrackManagementDevice As String = ""
        ''' <summary>外部カウンター管理装置(ETRAC)</summary>
        ''' <value>[String] 外部カウンター管理装置(ETRAC)</value>
        ''' <returns>[String] 外部カウンター管理装置(ETRAC)</returns>
        Public Property ExternalTrackManagementDevice() As String
            Get
                Return myExternalTrackManagementDevice
            End Get
            Set(ByVal Value As String)
                myExternalTrackManagementDevice = Value
            End Set
        End Property

        Private myKeyCounter As String = ""
        ''' <summary>パスワードカウンター</summary>
        ''' <value>[String] パスワードカウンター</value>
        ''' <returns>[String] パスワードカウンター</returns>
        Public Property KeyCounter() As String
            Get
                Return myKeyCounter
            End Get
            Set(ByVal Value As String)
                myKeyCounter = Value
            End Set
        End Property

        Private myCardAuthenticationDevice As String = ""
        ''' <summary>カード認証ユニット</summary>
        ''' <value>[String] カード認証ユニット</value>
        ''' <returns>[String] カード認証ユニット</returns>
        Public Property CardAuthenticationDevice() As String
            Get
                Return myCardAuthenticationDevice
            End Get
            Set(ByVal Value As String)
                myCardAuthenticationDevice = Value
            End Set
        End Property

        Private myBiometricAuthenticationDevice As String = ""
        ''' <summary>生体認証(指紋認証)ユニット</summary>
        ''' <value>[String] 生体認証(指紋認証)ユニット</value>
        ''' <returns>[String] 生体認証(指紋認証)ユニット</returns>
        Public Property BiometricAuthenticationDevice() As String
            Get
                Return myBiometricAuthenticationDevice
            End Get
            Set(ByVal Value As String)
                myBiometricAuthenticationDevice = Value
            End Set
        End Property

        Private myLoadableDevice As String = ""
        ''' <summary>外部接続デバイスの有無 (追加設置デバイスの有無)</summary>
        ''' <value>[String] 外部接続デバイスの有無</value>
        ''' <returns>[String] 外部接続デバイスの有無</returns>
        Public Property LoadableDevice() As String
            Get
                Return myLoadableDevice
            End Get
            Set(ByVal Value As String)
                myLoadableDevice = Value
            End Set
        End Property

        ''' <summary>
        ''' The XmlElement attribute here repeats the property name, so the element name stays
        ''' EnableCardType even if the property is renamed.
        ''' </summary>
        Private myEnableCardType As New DetailInfo.Parameter.CEnableCardType
        ''' <summary>カード種別</summary>
        ''' <value>[CEnableCardType] カード種別</value>
        ''' <returns>[CEnableCardType] カード種別</returns>
        <System.Xml.Serialization.XmlElement(ElementName:="EnableCardType")> _
        Public Property EnableCardType() As DetailInfo.Parameter.CEnableCardType
            Get
                Return myEnableCardType
            End Get
            Set(ByVal Value As DetailInfo.Parameter.CEnableCardType)
                myEnableCardType = Value
            End Set
        End Property

        Const Com_On As String = "On"
        Const Com_Off As String = "Off"

        ''' <summary>
        ''' Returns a new instance whose nested parameter objects come from their own Copy methods,
        ''' so the copy shares none of them with the source; the strings are immutable and are
        ''' assigned directly.
        ''' </summary>
        Public Function Copy() As CLoadingOption

            Dim instance As New CLoadingOption

            With instance
                ' Every nested object must be non-Nothing at this point, or its Copy call throws
                ' NullReferenceException.
                .Hdd = Me.Hdd.Copy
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
            End With

            Return instance

        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. Nested objects are compared with their own Equals methods,
        ''' and strings with ordinal, case-sensitive String.Equals, so "On" and "on" count as
        ''' different.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CLoadingOption) As Boolean

            With objInfo
                If (Me.Hdd.Equals(.Hdd) = False) Then
                    Return False
                End If
                If (Me.Memory.Equals(.Memory) = False) Then
                    Return False
                End If
                If (Me.Duplex.Equals(.Duplex) = False) Then
                    Return False
                End If
                If (Me.Adf.Equals(.Adf) = False) Then
                    Return False
                End If
                If (Me.InputUnit.Equals(.InputUnit) = False) Then
                    Return False
                End If
                If (Me.OutputUnit.Equals(.OutputUnit) = False) Then
                    Return False
                End If
                If (Me.Kmrds.Equals(.Kmrds) = False) Then
                    Return False
                End If
                If (Me.ExternalTrackManagementDevice.Equals(.ExternalTrackManagementDevice) = False) Then
                    Return False
                End If
                If (Me.KeyCounter.Equals(.KeyCounter) = False) Then
                    Return False
                End If
                If (Me.CardAuthenticationDevice.Equals(.CardAuthenticationDevice) = False) Then
                    Return False
                End If
                If (Me.BiometricAuthenticationDevice.Equals(.BiometricAuthenticationDevice) = False) Then
                    Return False
                End If
                If (Me.LoadableDevice.Equals(.LoadableDevice) = False) Then
                    Return False
                End If
                If (Me.EnableCardType.Equals(.EnableCardType) = False) Then
                    Return False
                End If
            End With

            ' Reached only when all thirteen members matched.
            Return True
        End Function

    End Class

End Namespace
