' Holds the persistent fax settings of a device as a tree of parameter objects, which
' XmlSerializer writes under the type name Fax. Every parameter field starts as a fresh instance,
' so a new object can be copied, compared or serialized without null checks on those parts. The
' two apportion strings are plain text, and SenderInfoApportion starts as Nothing. Copy builds a
' new instance and gives it each object part's own Copy, and Equals walks the same members in the
' same order, so a member added here must be added to both. The two Boolean Enable properties are
' XmlIgnore views that translate the apportion strings to and from On and Off.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    <XmlType(TypeName:="Fax")> _
    Public Class CPermanentFax

        ''' <summary>
        ''' Parameter parts are created up front because Copy and Equals call into each of them
        ''' without a null check, so every part must be non-Nothing whenever either method runs.
        ''' </summary>
        Private myFaxID As CFaxID = New CFaxID
        Private myInformation As CInformation = New CInformation
        Private myCircuitParameter As CCircuitParameter = New CCircuitParameter
        Private mySendReceiveMode As CSendReceiveMode = New CSendReceiveMode
        Private myPbx As CPbx = New CPbx
        Private myReport As CFaxPermanentReport = New CFaxPermanentReport
        Private myFunction As CFaxPermanentFunction = New CFaxPermanentFunction
        Private myForwarding As CForwarding = New CForwarding
        Private myDialIn As CDialIn = New CDialIn
        Private myRemoteOn As CRemoteOn = New CRemoteOn
        Private myMemoryReceive As CMemoryReceive = New CMemoryReceive
        Private myResend As CResend = New CResend
        Private myCloseReceive As CCloseReceive = New CCloseReceive
        Private myMultiLinesSetting As CMultiLinesSetting = New CMultiLinesSetting
        Private myNightTime As CNightTime = New CNightTime
        Private myFaxSender As CFaxSender = New CFaxSender
        Private myPCFaxSendSetting As CPCFaxSendSetting = New CPCFaxSendSetting
        Private myPCFaxSetting As CPCFaxSetting = New CPCFaxSetting
        ''' <summary>
        ''' Serialized as text, and EnableReceiveInfoApportion reads it as enabled only when it is
        ''' exactly On. It starts as Off, so a new object reports False. The constant is declared
        ''' further down, which Visual Basic allows for Const members.
        ''' </summary>
        Private myReceiveInfoApportion As String = COMMON_OFF
        ''' <summary>
        ''' Has no initializer, so it starts as Nothing. EnableSenderInfoApportion reads that as
        ''' False, and Equals compares this member with the shared String.Equals, so two Nothing
        ''' values still match.
        ''' </summary>
        Private mySenderInfoApportion As String

        ''' <summary>
        ''' A second, independent CForwarding, paired with PCFaxSetting2 below. XmlSerializer writes
        ''' these two under the property names Forwarding2 and PCFaxSetting2, apart from the first
        ''' pair.
        ''' </summary>
        Private myForwarding2 As CForwarding = New CForwarding
        Private myPCFaxSetting2 As CPCFaxSetting = New CPCFaxSetting

        Private myFaxImageQualitySetting As CFaxImageQualitySetting = New CFaxImageQualitySetting

        ''' <summary>
        ''' Setters here store the reference they are given rather than a copy, so the caller and
        ''' this object share the part afterward. Assign the part's Copy to detach it from its
        ''' source.
        ''' </summary>
        Public Property FaxID() As CFaxID
            Get
                Return myFaxID
            End Get
            Set(ByVal Value As CFaxID)
                myFaxID = Value
            End Set
        End Property

        Public Property Information() As CInformation
            Get
                Return myInformation
            End Get
            Set(ByVal Value As CInformation)
                myInformation = Value
            End Set
        End Property

        Public Property CircuitParameter() As CCircuitParameter
            Get
                Return myCircuitParameter
            End Get
            Set(ByVal Value As CCircuitParameter)
                myCircuitParameter = Value
            End Set
        End Property

        Public Property SendReceiveMode() As CSendReceiveMode
            Get
                Return mySendReceiveMode
            End Get
            Set(ByVal Value As CSendReceiveMode)
                mySendReceiveMode = Value
            End Set
        End Property

        Public Property Pbx() As CPbx
            Get
                Return myPbx
            End Get
            Set(ByVal Value As CPbx)
                myPbx = Value
            End Set
        End Property

        Public Property Report() As CFaxPermanentReport
            Get
                Return myReport
            End Get
            Set(ByVal Value As CFaxPermanentReport)
                myReport = Value
            End Set
        End Property

        ''' <summary>
        ''' Function is a Visual Basic keyword, so the property is named FunctionInfo while this
        ''' attribute keeps the XML element name Function.
        ''' </summary>
        <XmlElement(ElementName:="Function")> _
        Public Property FunctionInfo() As CFaxPermanentFunction
            Get
                Return myFunction
            End Get
            Set(ByVal Value As CFaxPermanentFunction)
                myFunction = Value
            End Set
        End Property

        Public Property Forwarding() As CForwarding
            Get
                Return myForwarding
            End Get
            Set(ByVal Value As CForwarding)
                myForwarding = Value
            End Set
        End Property

        Public Property DialIn() As CDialIn
            Get
                Return myDialIn
            End Get
            Set(ByVal Value As CDialIn)
                myDialIn = Value
            End Set
        End Property

        Public Property RemoteOn() As CRemoteOn
            Get
                Return myRemoteOn
            End Get
            Set(ByVal Value As CRemoteOn)
                myRemoteOn = Value
            End Set
        End Property

        Public Property MemoryReceive() As CMemoryReceive
            Get
                Return myMemoryReceive
            End Get
            Set(ByVal Value As CMemoryReceive)
                myMemoryReceive = Value
            End Set
        End Property

        Public Property Resend() As CResend
            Get
                Return myResend
            End Get
            Set(ByVal Value As CResend)
                myResend = Value
            End Set
        End Property

        Public Property CloseReceive() As CCloseReceive
            Get
                Return myCloseReceive
            End Get
            Set(ByVal Value As CCloseReceive)
                myCloseReceive = Value
            End Set
        End Property

        Public Property MultiLinesSetting() As CMultiLinesSetting
            Get
                Return myMultiLinesSetting
            End Get
            Set(ByVal Value As CMultiLinesSetting)
                myMultiLinesSetting = Value
            End Set
        End Property

        Public Property NightTime() As CNightTime
            Get
                Return myNightTime
            End Get
            Set(ByVal Value As CNightTime)
                myNightTime = Value
            End Set
        End Property

        Public Property FaxSender() As CFaxSender
            Get
                Return myFaxSender
            End Get
            Set(ByVal Value As CFaxSender)
                myFaxSender = Value
            End Set
        End Property

        Public Property PCFaxSendSetting() As CPCFaxSendSetting
            Get
                Return myPCFaxSendSetting
            End Get
            Set(ByVal Value As CPCFaxSendSetting)
                myPCFaxSendSetting = Value
            End Set
        End Property

        Public Property PCFaxSetting() As CPCFaxSetting
            Get
                Return myPCFaxSetting
            End Get
            Set(ByVal Value As CPCFaxSetting)
                myPCFaxSetting = Value
            End Set
        End Property


        ''' <summary>
        ''' The setter stores any string unchanged, including Nothing. Only the exact text On is
        ''' read as enabled by EnableReceiveInfoApportion.
        ''' </summary>
        Public Property ReceiveInfoApportion() As String
            Get
                Return myReceiveInfoApportion
            End Get
            Set(ByVal Value As String)
                myReceiveInfoApportion = Value
            End Set
        End Property

        Public Property SenderInfoApportion() As String
            Get
                Return mySenderInfoApportion
            End Get
            Set(ByVal Value As String)
                mySenderInfoApportion = Value
            End Set
        End Property


        Public Property Forwarding2() As CForwarding
            Get
                Return myForwarding2
            End Get
            Set(ByVal Value As CForwarding)
                myForwarding2 = Value
            End Set
        End Property

        Public Property PCFaxSetting2() As CPCFaxSetting
            Get
                Return myPCFaxSetting2
            End Get
            Set(ByVal Value As CPCFaxSetting)
                myPCFaxSetting2 = Value
            End Set
        End Property

        Public Property FaxImageQualitySetting() As CFaxImageQualitySetting
            Get
                Return myFaxImageQualitySetting
            End Get

            Set(ByVal Value As CFaxImageQualitySetting)
                myFaxImageQualitySetting = Value
            End Set
        End Property

        ''' <summary>
        ''' These constants are private to this class; CPermanentIfax declares its own public pair
        ''' with the same values.
        ''' </summary>
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' Returns a deep copy: each object part is replaced by the result of its own Copy, so
        ''' editing the copy leaves this instance untouched. The two strings are assigned directly,
        ''' which is equivalent to copying because .NET strings are immutable. Every object part
        ''' must be non-Nothing here.
        ''' </summary>
        Public Function Copy() As CPermanentFax
            Dim destination As New CPermanentFax
            With destination
                .FaxID = Me.FaxID.Copy
                .Information = Me.Information.Copy
                .CircuitParameter = Me.CircuitParameter.Copy
                .SendReceiveMode = Me.SendReceiveMode.Copy
                .Pbx = Me.Pbx.Copy
                .Report = Me.Report.Copy
                .FunctionInfo = Me.FunctionInfo.Copy
                .Forwarding = Me.Forwarding.Copy
                .DialIn = Me.DialIn.Copy
                .RemoteOn = Me.RemoteOn.Copy
                .MemoryReceive = Me.MemoryReceive.Copy
                .Resend = Me.Resend.Copy
                .CloseReceive = Me.CloseReceive.Copy
                .MultiLinesSetting = Me.MultiLinesSetting.Copy
                .NightTime = Me.NightTime.Copy
                .FaxSender = Me.FaxSender.Copy
                .PCFaxSendSetting = Me.PCFaxSendSetting.Copy
                .PCFaxSetting = Me.PCFaxSetting.Copy
                .ReceiveInfoApportion = Me.ReceiveInfoApportion
                .SenderInfoApportion = Me.SenderInfoApportion
                .Forwarding2 = Me.Forwarding2.Copy
                .PCFaxSetting2 = Me.PCFaxSetting2.Copy
                .FaxImageQualitySetting = Me.FaxImageQualitySetting.Copy
            End With
            Copy = destination
        End Function

        ''' <summary>
        ''' Compares member by member in the same order as Copy and returns False at the first
        ''' difference. It is declared Overloads rather than Overrides, so calls through
        ''' Object.Equals, and collections that rely on it, still use reference equality. objInfo
        ''' must not be Nothing, because the With block dereferences it on the first check.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPermanentFax) As Boolean
            With objInfo
                If Not Me.FaxID.Equals(.FaxID) Then Return False
                If Not Me.Information.Equals(.Information) Then Return False
                If Not Me.CircuitParameter.Equals(.CircuitParameter) Then Return False
                If Not Me.SendReceiveMode.Equals(.SendReceiveMode) Then Return False
                If Not Me.Pbx.Equals(.Pbx) Then Return False
                If Not Me.Report.Equals(.Report) Then Return False
                If Not Me.FunctionInfo.Equals(.FunctionInfo) Then Return False
                If Not Me.Forwarding.Equals(.Forwarding) Then Return False
                If Not Me.DialIn.Equals(.DialIn) Then Return False
                If Not Me.RemoteOn.Equals(.RemoteOn) Then Return False
                If Not Me.MemoryReceive.Equals(.MemoryReceive) Then Return False
                If Not Me.Resend.Equals(.Resend) Then Return False
                If Not Me.CloseReceive.Equals(.CloseReceive) Then Return False
                If Not Me.MultiLinesSetting.Equals(.MultiLinesSetting) Then Return False
                If Not Me.NightTime.Equals(.NightTime) Then Return False
                If Not Me.FaxSender.Equals(.FaxSender) Then Return False
                If Not Me.PCFaxSendSetting.Equals(.PCFaxSendSetting) Then Return False
                If Not Me.PCFaxSetting.Equals(.PCFaxSetting) Then Return False
                ' The instance String.Equals is ordinal and case-sensitive, so On and on differ
                ' here. It is called on this object's own value, so that value must not be
                ' Nothing, unlike the shared String.Equals used on the next line.
                If Not Me.ReceiveInfoApportion.Equals(.ReceiveInfoApportion) Then Return False
                If Not String.Equals(Me.SenderInfoApportion, .SenderInfoApportion) Then Return False
                If Not Me.Forwarding2.Equals(.Forwarding2) Then Return False
                If Not Me.PCFaxSetting2.Equals(.PCFaxSetting2) Then Return False
                If Not Me.FaxImageQualitySetting.Equals(.FaxImageQualitySetting) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' XmlIgnore keeps this Boolean view out of the XML; only the ReceiveInfoApportion string
        ''' is serialized. Example: a stored value of on or Yes reads as False. Reading never
        ''' changes the string, while setting always normalizes it to On or Off.
        ''' </summary>
        <XmlIgnore()> _
        Public Property EnableReceiveInfoApportion() As Boolean
            Get
                ' Nothing and empty are tested first, so the comparison below is never called on
                ' Nothing.
                If Me.myReceiveInfoApportion Is Nothing OrElse myReceiveInfoApportion.Length = 0 Then
                    Return False
                Else
                    If Me.myReceiveInfoApportion.Equals(CPermanentFax.COMMON_ON) Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myReceiveInfoApportion = CPermanentFax.COMMON_ON
                Else
                    Me.myReceiveInfoApportion = CPermanentFax.COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Uses the same mapping as EnableReceiveInfoApportion, applied to SenderInfoApportion.
        ''' Because that field starts as Nothing, a new object reads False here, and setting either
        ''' value replaces Nothing with On or Off.
        ''' </summary>
        <XmlIgnore()> _
        Public Property EnableSenderInfoApportion() As Boolean
            Get
                If Me.mySenderInfoApportion Is Nothing OrElse mySenderInfoApportion.Length = 0 Then
                    Return False
                Else
                    If Me.mySenderInfoApportion.Equals(CPermanentFax.COMMON_ON) Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.mySenderInfoApportion = CPermanentFax.COMMON_ON
                Else
                    Me.mySenderInfoApportion = CPermanentFax.COMMON_OFF
                End If
            End Set
        End Property

    End Class

End Namespace
