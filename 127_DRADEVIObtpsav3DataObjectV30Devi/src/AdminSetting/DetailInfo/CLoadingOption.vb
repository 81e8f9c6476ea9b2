' Describes the options loaded on a device: six nested parameter objects from the Parameter
' namespace and five string fields. Every nested object is created with the instance, so a new
' object serializes, copies and compares without null checks. Copy clones each nested object
' through its own Copy and assigns the strings directly. Equals compares the same eleven members
' in the same order and stops at the first difference.
Namespace AdminSetting.DetailInfo

    ''' <summary>
    ''' LoadingOptionのデータクラスです。
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV30.Device.AdminSetting.DetailInfo")> _
    Public Class CLoadingOption

#Region "Member"
        ''' <summary>
        ''' Copy and Equals call methods on each of these nested objects, so assigning Nothing to
        ''' any of their properties makes both throw NullReferenceException.
        ''' </summary>
        Private myHdd As New Parameter.CHdd
        Private myMemory As New Parameter.CMemory
        Private myDuplex As New Parameter.CDuplex
        Private myAdf As New Parameter.CAdf
        Private myInputUnit As New Parameter.CInputUnit
        Private myOutputUnit As New Parameter.COutputUnit
        ''' <summary>
        ''' The string fields start empty rather than Nothing, so Equals can call String.Equals on
        ''' them directly; their content is not parsed or validated in this class.
        ''' </summary>
        Private myKmrds As String = ""
        Private myExternalTrackManagementDevice As String = ""
        Private myKeyCounter As String = ""
        Private myCardAuthenticationDevice As String = ""
        Private myBiometricAuthenticationDevice As String = ""
#End Region

#Region "Property"

        ''' <summary>Hddのデータ</summary>
        ''' <value>Hddのデータ</value>
        ''' <returns>Hddのデータ</returns>
        ''' <remarks></remarks>
        Public Property Hdd() As Parameter.CHdd
            Get
                ' Returns the live nested object, so edits made through it change this instance;
                ' call Copy first for an independent snapshot.
                Return Me.myHdd
            End Get
            Set(ByVal Value As Parameter.CHdd)
                Me.myHdd = Value
            End Set
        End Property

        ''' <summary>Memoryのデータ</summary>
        ''' <value>Memoryのデータ</value>
        ''' <returns>Memoryのデータ</returns>
        ''' <remarks></remarks>
        Public Property Memory() As Parameter.CMemory
            Get
                Return Me.myMemory
            End Get
            Set(ByVal Value As Parameter.CMemory)
                Me.myMemory = Value
            End Set
        End Property

        ''' <summary>Duplexのデータ</summary>
        ''' <value>Duplexのデータ</value>
        ''' <returns>Duplexのデータ</returns>
        ''' <remarks></remarks>
        Public Property Duplex() As Parameter.CDuplex
            Get
                Return Me.myDuplex
            End Get
            Set(ByVal Value As Parameter.CDuplex)
                Me.myDuplex = Value
            End Set
        End Property

        ''' <summary>Adfのデータ</summary>
        ''' <value>Adfのデータ</value>
        ''' <returns>Adfのデータ</returns>
        ''' <remarks></remarks>
        Public Property Adf() As Parameter.CAdf
            Get
                Return Me.myAdf
            End Get
            Set(ByVal Value As Parameter.CAdf)
                Me.myAdf = Value
            End Set
        End Property

        ''' <summary>InputUnitのデータ</summary>
        ''' <value>InputUnitのデータ</value>
        ''' <returns>InputUnitのデータ</returns>
        ''' <remarks></remarks>
        Public Property InputUnit() As Parameter.CInputUnit
            Get
                Return Me.myInputUnit
            End Get
            Set(ByVal Value As Parameter.CInputUnit)
                Me.myInputUnit = Value
            End Set
        End Property

        ''' <summary>OutputUnitのデータ</summary>
        ''' <value>OutputUnitのデータ</value>
        ''' <returns>OutputUnitのデータ</returns>
        ''' <remarks></remarks>
        Public Property OutputUnit() As Parameter.COutputUnit
            Get
                Return Me.myOutputUnit
            End Get
            Set(ByVal Value As Parameter.COutputUnit)
                Me.myOutputUnit = Value
            End Set
        End Property

        ''' <summary>Kmrdsのデータ</summary>
        ''' <value>Kmrdsのデータ</value>
        ''' <returns>Kmrdsのデータ</returns>
        ''' <remarks></remarks>
        Public Property Kmrds() As String
            Get
                Return Me.myKmrds
            End Get
            Set(ByVal Value As String)
                Me.myKmrds = Value
            End Set
        End Property

        ''' <summary>ExternalTrackManagementDeviceのデータ</summary>
        ''' <value>ExternalTrackManagementDeviceのデータ</value>
        ''' <returns>ExternalTrackManagementDeviceのデータ</returns>
        ''' <remarks></remarks>
        Public Property ExternalTrackManagementDevice() As String
            Get
                Return Me.myExternalTrackManagementDevice
            End Get
            Set(ByVal Value As String)
                Me.myExternalTrackManagementDevice = Value
            End Set
        End Property

        ''' <summary>KeyCounterのデータ</summary>
        ''' <value>KeyCounterのデータ</value>
        ''' <returns>KeyCounterのデータ</returns>
        ''' <remarks></remarks>
        Public Property KeyCounter() As String
            Get
                Return Me.myKeyCounter
            End Get
            Set(ByVal Value As String)
                Me.myKeyCounter = Value
            End Set
        End Property

        ''' <summary>CardAuthenticationDeviceのデータ</summary>
        ''' <value>CardAuthenticationDeviceのデータ</value>
        ''' <returns>CardAuthenticationDeviceのデータ</returns>
        ''' <remarks></remarks>
        Public Property CardAuthenticationDevice() As String
            Get
                Return Me.myCardAuthenticationDevice
            End Get
            Set(ByVal Value As String)
                Me.myCardAuthenticationDevice = Value
            End Set
        End Property

        ''' <summary>BiometricAuthenticationDeviceのデータ</summary>
        ''' <value>BiometricAuthenticationDeviceのデータ</value>
        ''' <returns>BiometricAuthenticationDeviceのデータ</returns>
        ''' <remarks></remarks>
        Public Property BiometricAuthenticationDevice() As String
            Get
                Return Me.myBiometricAuthenticationDevice
            End Get
            Set(ByVal Value As String)
                Me.myBiometricAuthenticationDevice = Value
            End Set
        End Property

#End Region

#Region "constructor"
        ''' <summary>
        ''' コンストラクタです。
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            'プロパティー初期設定
        End Sub
#End Region

#Region "method"
        ''' <summary>
        ''' データー複製処理
        ''' </summary>
        ''' <returns>複製本体</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CLoadingOption
            ' The new instance already owns fresh nested objects from its field initialisers; the
            ' assignments below replace them with copies of this instance's objects.
            Dim objCopy As New CLoadingOption
            With objCopy
                ' Each nested object is cloned through its own Copy so the clone shares no mutable
                ' parameter object with the source; for Adf this copies Installed and Type into a
                ' new CAdf.
                .Hdd = Me.Hdd.Copy
                .Memory = Me.Memory.Copy
                .Duplex = Me.Duplex.Copy
                .Adf = Me.Adf.Copy
                .InputUnit = Me.InputUnit.Copy
                .OutputUnit = Me.OutputUnit.Copy
                ' Strings are assigned directly; they are immutable, so later edits to this object
                ' cannot reach the clone.
                .Kmrds = Me.Kmrds
                .ExternalTrackManagementDevice = Me.ExternalTrackManagementDevice
                .KeyCounter = Me.KeyCounter
                .CardAuthenticationDevice = Me.CardAuthenticationDevice
                .BiometricAuthenticationDevice = Me.BiometricAuthenticationDevice
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CLoadingOption) As Boolean

            ' objInfo must not be Nothing, since the first check reads .Hdd from it. Nested
            ' objects are compared first, then the strings, and the method returns False at the
            ' first mismatch, so later members are not read.
            With objInfo
                If Not Me.Hdd.Equals(.Hdd) Then Return False

                If Not Me.Memory.Equals(.Memory) Then Return False

                If Not Me.Duplex.Equals(.Duplex) Then Return False

                ' CAdf.Equals compares Installed and Type as text, so an Adf whose Installed is
                ' "True" and one whose Installed is "true" are unequal.
                If Not Me.Adf.Equals(.Adf) Then Return False

                If Not Me.InputUnit.Equals(.InputUnit) Then Return False

                If Not Me.OutputUnit.Equals(.OutputUnit) Then Return False

                ' String members use ordinal, case-sensitive comparison; a Nothing on the other
                ' side gives False rather than an exception.
                If Not Me.Kmrds.Equals(.Kmrds) Then Return False

                If Not Me.ExternalTrackManagementDevice.Equals(.ExternalTrackManagementDevice) Then Return False

                If Not Me.KeyCounter.Equals(.KeyCounter) Then Return False

                If Not Me.CardAuthenticationDevice.Equals(.CardAuthenticationDevice) Then Return False

                ' A member added to this class must also be added here and in Copy, or comparisons
                ' and clones will leave it out.
                If Not Me.BiometricAuthenticationDevice.Equals(.BiometricAuthenticationDevice) Then Return False

            End With
            ' Reached only when all eleven members match.
            Return True
        End Function

#End Region

    End Class

End Namespace
