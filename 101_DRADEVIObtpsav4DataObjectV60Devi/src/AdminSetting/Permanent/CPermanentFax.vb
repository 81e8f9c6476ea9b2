' Holds a device's permanent fax administration settings as one XML-serializable object. It nests
' a sub-object for each settings area and keeps three text flags that hold On or Off. Copy and
' Equals walk every member in nearly the same order, each calling the nested object's own Copy or
' Equals. Adding a member therefore means touching the field, the property, Copy and Equals
' together. The three flags are serialized as text, and the XmlIgnore Boolean properties at the
' end let callers read and write them as True or False without changing what the XML carries.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' XmlSerializer reads and writes this type under the name Fax rather than the class name.
    ''' </summary>
    <XmlType(TypeName:="Fax")> _
    Public Class CPermanentFax
#Region " Private Variables "
        ''' <summary>
        ''' Every nested settings object is created here, so a freshly built instance can be copied
        ''' or compared at once. If any of them is later set to Nothing, Copy and Equals will raise
        ''' NullReferenceException when they call a method on it.
        ''' </summary>
        Private myFaxID As New CFaxID
        Private myInformation As New CInformation
        Private myCircuitParameter As New CCircuitParameter
        Private mySendReceiveMode As New CSendReceiveMode
        Private myPbx As New CPbx
        Private myReport As New CFaxPermanentReport
        Private myFunction As New CFaxPermanentFunction
        Private myForwarding As New CForwarding
        Private myDialIn As New CDialIn
        Private myRemoteOn As New CRemoteOn
        Private myMemoryReceive As New CMemoryReceive
        Private myResend As New CResend
        Private myCloseReceive As New CCloseReceive
        Private myMultiLinesSetting As New CMultiLinesSetting
        Private myNightTime As New CNightTime
        Private myFaxSender As New CFaxSender
        Private myPCFaxSendSetting As New CPCFaxSendSetting
        ''' <summary>
        ''' Text flag holding On or Off, with IsFaxSendCircuitSetting as its Boolean view. Using the
        ''' constant declared further down is allowed because constants are resolved at compile
        ''' time.
        ''' </summary>
        Private myFaxSendCircuitSetting As String = COMMON_OFF
        Private myPCFaxSetting As CPCFaxSetting = New CPCFaxSetting
        ''' <summary>
        ''' On/Off text that gets serialized, read as a Boolean through EnableReceiveInfoApportion.
        ''' </summary>
        Private myReceiveInfoApportion As String = COMMON_OFF
        ''' <summary>
        ''' A second Forwarding block of the same type as myForwarding, held and copied
        ''' independently of it.
        ''' </summary>
        Private myForwarding2 As New CForwarding
        ''' <summary>
        ''' A second PC-fax block, independent of myPCFaxSetting, with its own entries in Copy and
        ''' Equals.
        ''' </summary>
        Private myPCFaxSetting2 As CPCFaxSetting = New CPCFaxSetting
        Private myFaxImageQualitySetting As New CFaxImageQualitySetting
        ''' <summary>
        ''' Third On/Off text flag, defaulting to Off, with EnableSenderInfoApportion as its Boolean
        ''' view.
        ''' </summary>
        Private mySenderInfoApportion As String = COMMON_OFF
        ''' <summary>
        ''' These are the only two values the Boolean setters below ever write to the text flags.
        ''' The getters compare against them case-sensitively.
        ''' </summary>
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"
#End Region

#Region "Property"
        Public Property FaxID() As CFaxID
            Get
                Return myFaxID
            End Get
            Set(ByVal Value As CFaxID)
                ' Stores the caller's reference as given, with no copy or null check, and every
                ' setter in this region does the same. Later changes made through the caller's
                ' reference therefore show up here.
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
        ''' XmlSerializer reads and writes this property under the element name Function instead of
        ''' FunctionInfo.
        ''' </summary>
        <XmlElement(ElementName:="Function")> Public Property FunctionInfo() As CFaxPermanentFunction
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

        ''' <summary>
        ''' Raw text that is serialized and compared by Equals. Reading IsFaxSendCircuitSetting may
        ''' rewrite an empty value here to Off.
        ''' </summary>
        Public Property FaxSendCircuitSetting() As String
            Get
                Return myFaxSendCircuitSetting
            End Get
            Set(ByVal Value As String)
                myFaxSendCircuitSetting = Value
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
            Set(ByVal value As CFaxImageQualitySetting)
                myFaxImageQualitySetting = value
            End Set
        End Property

#End Region

#Region "Methods"
        'Clone method
        Public Function Copy() As CPermanentFax
            ' The new instance starts with its own default nested objects, and the block below
            ' overwrites each of them.
            Dim myCopy As New CPermanentFax
            With myCopy
                ' Each nested member receives the result of its own Copy call rather than a shared
                ' reference. How deep that goes depends on those classes' Copy methods.
                .FaxID = Me.FaxID.Copy
                .Information = Me.Information.Copy
                .CircuitParameter = Me.CircuitParameter.Copy
                .SendReceiveMode = Me.SendReceiveMode.Copy()
                .Pbx = Me.Pbx.Copy()
                .Report = Me.Report.Copy()
                .FunctionInfo = Me.FunctionInfo.Copy()
                .Forwarding = Me.Forwarding.Copy()
                .DialIn = Me.DialIn.Copy()
                .RemoteOn = Me.RemoteOn.Copy()
                .MemoryReceive = Me.MemoryReceive.Copy()
                .Resend = Me.Resend.Copy()
                .CloseReceive = Me.CloseReceive.Copy()
                .MultiLinesSetting = Me.MultiLinesSetting.Copy()
                .NightTime = Me.NightTime.Copy()
                .FaxSender = Me.FaxSender.Copy()
                .PCFaxSendSetting = Me.PCFaxSendSetting.Copy()
                ' Strings are assigned directly, which is enough because .NET strings are
                ' immutable.
                .FaxSendCircuitSetting = Me.FaxSendCircuitSetting
                .PCFaxSetting = Me.PCFaxSetting.Copy()
                .ReceiveInfoApportion = Me.ReceiveInfoApportion
                .Forwarding2 = Me.Forwarding2.Copy()
                .PCFaxSetting2 = Me.PCFaxSetting2.Copy()
                .FaxImageQualitySetting = Me.FaxImageQualitySetting.Copy()
                .SenderInfoApportion = Me.SenderInfoApportion
            End With
            Return myCopy
        End Function

        'Equals method
        Public Overloads Function Equals(ByVal objInfo As CPermanentFax) As Boolean
            ' Compares members in a fixed order and returns False at the first mismatch, so later
            ' members are not examined once one differs. objInfo must not be Nothing, and each
            ' text flag on this instance must be non-null, or the member access or String.Equals
            ' call throws. A Nothing flag on objInfo only yields False. Text compares
            ' case-sensitively, so On and on count as different.
            With objInfo
                'FaxID comparison
                If Not Me.FaxID.Equals(.FaxID) Then Return False
                'Information comparison
                If Not Me.Information.Equals(.Information) Then Return False
                'Circuit parameter comparison
                If Not Me.CircuitParameter.Equals(.CircuitParameter) Then Return False
                'SendReceiveMode comparison
                If Not Me.SendReceiveMode.Equals(.SendReceiveMode) Then Return False
                'Pbx comparison
                If Not Me.Pbx.Equals(.Pbx) Then Return False
                'Report comparison
                If Not Me.Report.Equals(.Report) Then Return False
                'Function comparison
                If Not Me.FunctionInfo.Equals(.FunctionInfo) Then Return False
                'Forwarding comparison
                If Not Me.Forwarding.Equals(.Forwarding) Then Return False
                'DialIn comparison
                If Not Me.DialIn.Equals(.DialIn) Then Return False
                'RemoteOn comparison
                If Not Me.RemoteOn.Equals(.RemoteOn) Then Return False
                'MemoryReceive comparison
                If Not Me.MemoryReceive.Equals(.MemoryReceive) Then Return False
                'Resend comparison
                If Not Me.Resend.Equals(.Resend) Then Return False
                'CloseReceive comparison
                If Not Me.CloseReceive.Equals(.CloseReceive) Then Return False
                'MultiLinesSetting comparison
                If Not Me.MultiLinesSetting.Equals(.MultiLinesSetting) Then Return False
                'NightTime comparison
                If Not Me.NightTime.Equals(.NightTime) Then Return False
                'FaxSender comparison
                If Not Me.FaxSender.Equals(.FaxSender) Then Return False
                'PCFaxSendSetting comparison
                If Not Me.PCFaxSendSetting.Equals(.PCFaxSendSetting) Then Return False
                'FaxSendCircuitSetting comparison
                If Not Me.FaxSendCircuitSetting.Equals(.FaxSendCircuitSetting) Then Return False
                'PCFaxSetting comparison
                If Not Me.PCFaxSetting.Equals(.PCFaxSetting) Then Return False
                'ReceiveInfoApportion comparison
                If Not Me.ReceiveInfoApportion.Equals(.ReceiveInfoApportion) Then Return False
                'Forwarding2 comparison
                If Not Me.Forwarding2.Equals(.Forwarding2) Then Return False
                'PCFaxSetting2 comparison
                If Not Me.PCFaxSetting2.Equals(.PCFaxSetting2) Then Return False
                'FaxImageQuality comparison
                If Not Me.FaxImageQualitySetting.Equals(.FaxImageQualitySetting) Then Return False
                'SenderInfoApportion comparison
                If Not Me.SenderInfoApportion.Equals(.SenderInfoApportion) Then Return False

            End With
            ' Reached only when every member compared equal.
            Return True
        End Function
        ''' <summary>
        ''' Left out of the XML, because it only presents myReceiveInfoApportion, which the XML
        ''' already carries, as a Boolean.
        ''' </summary>
        <XmlIgnore()> _
        Public Property EnableReceiveInfoApportion() As Boolean
            Get
                ' Nothing or empty text reads as off, and the stored value is left untouched,
                ' unlike IsFaxSendCircuitSetting.
                If myReceiveInfoApportion Is Nothing OrElse myReceiveInfoApportion.Length = 0 Then
                    Return False
                End If
                ' Exact, case-sensitive match: On gives True, while on, ON or any other text gives
                ' False.
                Return myReceiveInfoApportion.Equals(COMMON_ON)
            End Get
            Set(ByVal Value As Boolean)
                ' The setter always replaces whatever text was stored with exactly On or Off.
                If Value Then
                    myReceiveInfoApportion = COMMON_ON
                Else
                    myReceiveInfoApportion = COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property EnableSenderInfoApportion() As Boolean
            Get
                ' Same rule as EnableReceiveInfoApportion: missing or empty text reads as False,
                ' and the field keeps its value.
                If mySenderInfoApportion Is Nothing OrElse mySenderInfoApportion.Length = 0 Then
                    Return False
                End If
                Return mySenderInfoApportion.Equals(COMMON_ON)
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    mySenderInfoApportion = COMMON_ON
                Else
                    mySenderInfoApportion = COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsFaxSendCircuitSetting() As Boolean
            Get
                ' Unlike the two getters above, this one writes Off back into the field when it is
                ' Nothing or empty. Merely reading the property can therefore change what is later
                ' serialized and compared by Equals. For example, an empty value becomes Off after
                ' a single read.
                If String.IsNullOrEmpty(myFaxSendCircuitSetting) Then myFaxSendCircuitSetting = COMMON_OFF
                ' Case-sensitive, so only the exact text On yields True.
                Return myFaxSendCircuitSetting.Equals(COMMON_ON)
            End Get

            Set(ByVal Value As Boolean)
                If Value Then
                    myFaxSendCircuitSetting = COMMON_ON
                Else
                    myFaxSendCircuitSetting = COMMON_OFF
                End If
            End Set
        End Property
#End Region

    End Class
End Namespace
