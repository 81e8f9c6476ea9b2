' Holds the permanent fax administration settings as one XML-serializable object. Each nested
' setting group lives in its own parameter object, which a field initializer creates, so a fresh
' instance starts with every group slot filled. Three flags are stored as "On"/"Off" text so the
' XML carries words, and each is exposed again through an XmlIgnore'd Boolean wrapper that reads
' and writes the same backing field. Copy builds a new instance from a Copy of every nested group
' plus the shared flag strings, and Equals walks the same members in the same order, stopping at
' the first mismatch. A member added here needs a matching line in both Copy and Equals, otherwise
' copies and comparisons will pass over it.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' FAX_情報
    ''' </summary>
    <XmlType(TypeName:="Fax")> _
    Public Class CPermanentFax
        ''' <summary>
        ''' Flag text shared by FaxSendCircuitSetting, ReceiveInfoApportion and SenderInfoApportion.
        ''' Matching against it is exact and case-sensitive, so a stored "on" or "ON" reads as False
        ''' through the Boolean wrappers.
        ''' </summary>
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' Every group is built here rather than on demand. If XML being deserialized lacks the
        ''' element, this default object stays in place instead of Nothing.
        ''' </summary>
        Private myFaxID As New DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CFaxID
        Public Property FaxID() As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CFaxID
            Get
                Return myFaxID
            End Get
            Set(value As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CFaxID)
                ' The setter stores whatever it is given without a check. Copy and Equals call
                ' into every group, so a group set to Nothing makes both of them throw
                ' NullReferenceException.
                myFaxID = value
            End Set
        End Property

        Private myInformation As New DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CInformation
        Public Property Information() As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CInformation
            Get
                Return myInformation
            End Get
            Set(value As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CInformation)
                myInformation = value
            End Set
        End Property

        Private myCircuitParameter As New DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CCircuitParameter
        Public Property CircuitParameter() As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CCircuitParameter
            Get
                Return myCircuitParameter
            End Get
            Set(value As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CCircuitParameter)
                myCircuitParameter = value
            End Set
        End Property

        Private mySendReceiveMode As New DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CSendReceiveMode
        Public Property SendReceiveMode() As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CSendReceiveMode
            Get
                Return mySendReceiveMode
            End Get
            Set(value As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CSendReceiveMode)
                mySendReceiveMode = value
            End Set
        End Property

        ''' <summary>
        ''' Like the other groups, this one is owned by this instance alone until a caller assigns a
        ''' shared object through the setter; Copy then gives the new instance its own duplicate.
        ''' </summary>
        Private myPbx As New DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CPbx
        Public Property Pbx() As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CPbx
            Get
                Return myPbx
            End Get
            Set(value As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CPbx)
                myPbx = value
            End Set
        End Property

        Private myReport As New DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CFaxPermanentReport
        Public Property Report() As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CFaxPermanentReport
            Get
                Return myReport
            End Get
            Set(value As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CFaxPermanentReport)
                myReport = value
            End Set
        End Property

        Private myFunction As New DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CFaxPermanentFunction
        ''' <summary>
        ''' The XML element is named Function even though the property is FunctionInfo, because
        ''' Function is a reserved word in Visual Basic and cannot be used as a plain property name.
        ''' </summary>
        <XmlElement(ElementName:="Function")> _
        Public Property FunctionInfo() As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CFaxPermanentFunction
            Get
                Return myFunction
            End Get
            Set(value As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CFaxPermanentFunction)
                myFunction = value
            End Set
        End Property

        ''' <summary>
        ''' First of two forwarding groups of the same class. Forwarding2 below is a separate
        ''' instance, so changing one never changes the other.
        ''' </summary>
        Private myForwarding As New DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CForwarding
        Public Property Forwarding() As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CForwarding
            Get
                Return myForwarding
            End Get
            Set(value As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CForwarding)
                myForwarding = value
            End Set
        End Property

        Private myDialIn As New DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CDialIn
        Public Property DialIn() As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CDialIn
            Get
                Return myDialIn
            End Get
            Set(value As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CDialIn)
                myDialIn = value
            End Set
        End Property

        Private myRemoteOn As New DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CRemoteOn
        Public Property RemoteOn() As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CRemoteOn
            Get
                Return myRemoteOn
            End Get
            Set(value As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CRemoteOn)
                myRemoteOn = value
            End Set
        End Property

        Private myMemoryReceive As New DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CMemoryReceive
        Public Property MemoryReceive() As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CMemoryReceive
            Get
                Return myMemoryReceive
            End Get
            Set(value As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CMemoryReceive)
                myMemoryReceive = value
            End Set
        End Property

        Private myResend As New DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CResend
        Public Property Resend() As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CResend
            Get
                Return myResend
            End Get
            Set(value As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CResend)
                myResend = value
            End Set
        End Property

        Private myCloseReceive As New DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CCloseReceive
        Public Property CloseReceive() As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CCloseReceive
            Get
                Return myCloseReceive
            End Get
            Set(value As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CCloseReceive)
                myCloseReceive = value
            End Set
        End Property

        Private myMultiLinesSetting As New DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CMultiLinesSetting
        Public Property MultiLinesSetting() As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CMultiLinesSetting
            Get
                Return myMultiLinesSetting
            End Get
            Set(value As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CMultiLinesSetting)
                myMultiLinesSetting = value
            End Set
        End Property

        Private myNightTime As New DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CNightTime
        Public Property NightTime() As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CNightTime
            Get
                Return myNightTime
            End Get
            Set(value As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CNightTime)
                myNightTime = value
            End Set
        End Property

        Private myFaxSender As New DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CFaxSender
        Public Property FaxSender() As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CFaxSender
            Get
                Return myFaxSender
            End Get
            Set(value As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CFaxSender)
                myFaxSender = value
            End Set
        End Property

        Private myPCFaxSendSetting As New DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CPCFaxSendSetting
        Public Property PCFaxSendSetting() As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CPCFaxSendSetting
            Get
                Return myPCFaxSendSetting
            End Get
            Set(value As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CPCFaxSendSetting)
                myPCFaxSendSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Raw flag text, which is the form written to XML, with Off as the default. The setter
        ''' accepts any text, and only exactly "On" reads as True through IsFaxSendCircuitSetting.
        ''' </summary>
        Private myFaxSendCircuitSetting As String = COMMON_OFF
        Public Property FaxSendCircuitSetting() As String
            Get
                Return myFaxSendCircuitSetting
            End Get
            Set(value As String)
                myFaxSendCircuitSetting = value
            End Set
        End Property
        ''' <summary>
        ''' XmlIgnore keeps this Boolean view out of the XML, so the flag is serialized once, as the
        ''' text of FaxSendCircuitSetting.
        ''' </summary>
        <XmlIgnore> _
        Public Property IsFaxSendCircuitSetting() As Boolean
            Get
                ' This read has a side effect: a Nothing or empty field is rewritten to Off. After
                ' the first read, FaxSendCircuitSetting and any later XML show Off in place of the
                ' blank value.
                If String.IsNullOrEmpty(myFaxSendCircuitSetting) Then
                    myFaxSendCircuitSetting = COMMON_OFF
                End If
                ' Ordinal comparison against "On". For example, "On" gives True, while "on" gives
                ' False and is left unchanged in the field.
                If myFaxSendCircuitSetting.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                ' The setter always stores one of the two constants, so values written through
                ' this wrapper always round-trip exactly.
                If value Then
                    myFaxSendCircuitSetting = COMMON_ON
                Else
                    myFaxSendCircuitSetting = COMMON_OFF
                End If
            End Set
        End Property

        Private myPCFaxSetting As New DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CPCFaxSetting
        Public Property PCFaxSetting() As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CPCFaxSetting
            Get
                Return myPCFaxSetting
            End Get
            Set(value As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CPCFaxSetting)
                myPCFaxSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Raw On/Off text for the receive-side flag, which is serialized as is and defaults to
        ''' Off.
        ''' </summary>
        Private myReceiveInfoApportion As String = COMMON_OFF
        Public Property ReceiveInfoApportion() As String
            Get
                Return myReceiveInfoApportion
            End Get
            Set(value As String)
                myReceiveInfoApportion = value
            End Set
        End Property

        <XmlIgnore> _
        Public Property EnableReceiveInfoApportion() As Boolean
            Get
                ' Unlike IsFaxSendCircuitSetting, a Nothing or empty value returns False here
                ' without rewriting the field, so the raw property keeps its blank value.
                If (Me.myReceiveInfoApportion Is Nothing) OrElse (Me.myReceiveInfoApportion.Length = 0) Then
                    Return False
                Else
                    If Me.myReceiveInfoApportion.Equals(COMMON_ON) Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            End Get
            Set(value As Boolean)
                ' Writes only the two constants, so EnableReceiveInfoApportion and
                ' ReceiveInfoApportion agree afterwards.
                If value Then
                    Me.myReceiveInfoApportion = COMMON_ON
                Else
                    Me.myReceiveInfoApportion = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Raw On/Off text for the sender-side flag, which defaults to Off and is serialized as is.
        ''' </summary>
        Private mySenderInfoApportion As String = COMMON_OFF
        Public Property SenderInfoApportion() As String
            Get
                Return mySenderInfoApportion
            End Get
            Set(value As String)
                mySenderInfoApportion = value
            End Set
        End Property

        <XmlIgnore> _
        Public Property EnableSenderInfoApportion() As Boolean
            Get
                ' Reads the same way as EnableReceiveInfoApportion: a blank value gives False and
                ' is not normalised, and only exact "On" gives True.
                If (Me.mySenderInfoApportion Is Nothing) OrElse (Me.mySenderInfoApportion.Length = 0) Then
                    Return False
                Else
                    If Me.mySenderInfoApportion.Equals(COMMON_ON) Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            End Get
            Set(value As Boolean)
                If value Then
                    Me.mySenderInfoApportion = COMMON_ON
                Else
                    Me.mySenderInfoApportion = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Second forwarding group, held in its own instance and serialized as its own Forwarding2
        ''' element, so it is independent of Forwarding.
        ''' </summary>
        Private myForwarding2 As New DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CForwarding
        Public Property Forwarding2() As Parameter.CForwarding
            Get
                Return myForwarding2
            End Get
            Set(ByVal value As Parameter.CForwarding)
                myForwarding2 = value
            End Set
        End Property

        ''' <summary>
        ''' Second PC-fax group, held and copied independently of PCFaxSetting.
        ''' </summary>
        Private myPCFaxSetting2 As New DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CPCFaxSetting
        Public Property PCFaxSetting2() As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CPCFaxSetting
            Get
                Return myPCFaxSetting2
            End Get
            Set(value As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CPCFaxSetting)
                myPCFaxSetting2 = value
            End Set
        End Property

        Private myFaxImageQualitySetting As New DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CFaxImageQualitySetting
        Public Property FaxImageQualitySetting() As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CFaxImageQualitySetting
            Get
                Return myFaxImageQualitySetting
            End Get
            Set(value As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CFaxImageQualitySetting)
                myFaxImageQualitySetting = value
            End Set
        End Property

        ''' <summary>
        ''' Makes a deep copy: each nested group is duplicated through its own Copy. The flag
        ''' strings are assigned directly, which shares them safely because .NET strings are
        ''' immutable. The groups created by the new instance's initializers are simply replaced.
        ''' </summary>
        Public Function Copy() As CPermanentFax
            Dim objCopy As New CPermanentFax
            ' Every group on this instance must be non-Nothing here, since each Copy call goes
            ' through the current value.
            objCopy.FaxID = Me.FaxID.Copy
            objCopy.Information = Me.Information.Copy
            objCopy.CircuitParameter = Me.CircuitParameter.Copy
            objCopy.SendReceiveMode = Me.SendReceiveMode.Copy
            objCopy.Pbx = Me.Pbx.Copy
            objCopy.Report = Me.Report.Copy
            objCopy.FunctionInfo = Me.FunctionInfo.Copy
            objCopy.Forwarding = Me.Forwarding.Copy
            objCopy.DialIn = Me.DialIn.Copy
            objCopy.RemoteOn = Me.RemoteOn.Copy
            objCopy.MemoryReceive = Me.MemoryReceive.Copy
            objCopy.Resend = Me.Resend.Copy
            objCopy.CloseReceive = Me.CloseReceive.Copy
            objCopy.MultiLinesSetting = Me.MultiLinesSetting.Copy
            objCopy.NightTime = Me.NightTime.Copy
            objCopy.FaxSender = Me.FaxSender.Copy
            objCopy.PCFaxSendSetting = Me.PCFaxSendSetting.Copy
            ' The flag is copied as raw text, so a blank value stays blank in the copy rather than
            ' being normalised to Off.
            objCopy.FaxSendCircuitSetting = Me.FaxSendCircuitSetting
            objCopy.PCFaxSetting = Me.PCFaxSetting.Copy
            objCopy.ReceiveInfoApportion = Me.ReceiveInfoApportion
            objCopy.Forwarding2 = Me.Forwarding2.Copy
            objCopy.PCFaxSetting2 = Me.PCFaxSetting2.Copy
            objCopy.FaxImageQualitySetting = Me.FaxImageQualitySetting.Copy
            ' SenderInfoApportion is copied last, and Equals also checks it last, so the two
            ' methods stay in step member for member.
            objCopy.SenderInfoApportion = Me.SenderInfoApportion
            Return objCopy
        End Function

        ''' <summary>
        ''' Compares member by member, in the same order as Copy, and returns False at the first
        ''' difference. It is an overload taking CPermanentFax rather than an override of
        ''' Object.Equals, so it is chosen only when the argument is typed as CPermanentFax. The
        ''' objInfo argument must not be Nothing, because its members are read without a check.
        ''' </summary>
        Public Function Equals(objInfo As CPermanentFax) As Boolean
            Dim objTarget As CPermanentFax = objInfo
            ' Nested groups are compared through each group's own Equals, so what counts as equal
            ' for a group is decided by that class.
            If Not Me.FaxID.Equals(objTarget.FaxID) Then
                Return False
            End If
            If Not Me.Information.Equals(objTarget.Information) Then
                Return False
            End If
            If Not Me.CircuitParameter.Equals(objTarget.CircuitParameter) Then
                Return False
            End If
            If Not Me.SendReceiveMode.Equals(objTarget.SendReceiveMode) Then
                Return False
            End If
            If Not Me.Pbx.Equals(objTarget.Pbx) Then
                Return False
            End If
            If Not Me.Report.Equals(objTarget.Report) Then
                Return False
            End If
            If Not Me.FunctionInfo.Equals(objTarget.FunctionInfo) Then
                Return False
            End If
            If Not Me.Forwarding.Equals(objTarget.Forwarding) Then
                Return False
            End If
            If Not Me.DialIn.Equals(objTarget.DialIn) Then
                Return False
            End If
            If Not Me.RemoteOn.Equals(objTarget.RemoteOn) Then
                Return False
            End If
            If Not Me.MemoryReceive.Equals(objTarget.MemoryReceive) Then
                Return False
            End If
            If Not Me.Resend.Equals(objTarget.Resend) Then
                Return False
            End If
            If Not Me.CloseReceive.Equals(objTarget.CloseReceive) Then
                Return False
            End If
            If Not Me.MultiLinesSetting.Equals(objTarget.MultiLinesSetting) Then
                Return False
            End If
            If Not Me.NightTime.Equals(objTarget.NightTime) Then
                Return False
            End If
            If Not Me.FaxSender.Equals(objTarget.FaxSender) Then
                Return False
            End If
            If Not Me.PCFaxSendSetting.Equals(objTarget.PCFaxSendSetting) Then
                Return False
            End If
            ' Flags are compared as raw text, not through the Boolean views. For example, "on" and
            ' "Off" both read False through IsFaxSendCircuitSetting, yet they compare unequal
            ' here. This field must also be non-Nothing on this instance.
            If Not Me.FaxSendCircuitSetting.Equals(objTarget.FaxSendCircuitSetting) Then
                Return False
            End If
            If Not Me.PCFaxSetting.Equals(objTarget.PCFaxSetting) Then
                Return False
            End If
            ' Compared as text in the same way, so it is case-sensitive and raw.
            If Not Me.ReceiveInfoApportion.Equals(objTarget.ReceiveInfoApportion) Then
                Return False
            End If
            If Not Me.Forwarding2.Equals(objTarget.Forwarding2) Then
                Return False
            End If
            If Not Me.PCFaxSetting2.Equals(objTarget.PCFaxSetting2) Then
                Return False
            End If
            If Not Me.FaxImageQualitySetting.Equals(objTarget.FaxImageQualitySetting) Then
                Return False
            End If
            ' Last member check; reaching the line after it means all compared members matched.
            If Not Me.SenderInfoApportion.Equals(objTarget.SenderInfoApportion) Then
                Return False
            End If
            ' Clears only the local variable; the caller's object is not affected.
            objTarget = Nothing
            Return True
        End Function

    End Class


End Namespace
