' Holds the permanent fax settings as one XML-serializable object whose parts are mostly nested
' parameter objects, plus three On/Off flags stored as text. The constructor fills every member,
' so the other members can be called on a new instance without null checks. Copy builds a deep
' copy by calling Copy on each nested object and carrying each string across. Equals walks the
' members in the same order and stops at the first difference. The three Boolean properties at the
' end are not serialized; they turn the On/Off text into True or False and back.
Namespace AdminSetting.Permanent
    ''' <summary>
    ''' XmlSerializer writes and reads this class under the XML type name Fax rather than its class
    ''' name.
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="Fax")> _
    Public Class CPermanentFax
        Private myFaxID As Parameter.CFaxID
        Private myInformation As Parameter.CInformation
        Private myCircuitParameter As Parameter.CCircuitParameter
        Private mySendReceiveMode As Parameter.CSendReceiveMode
        Private myPbx As Parameter.CPbx
        Private myReport As Parameter.CFaxPermanentReport
        Private myFunction As Parameter.CFaxPermanentFunction
        Private myForwarding As Parameter.CForwarding
        Private myDialIn As Parameter.CDialIn
        Private myRemoteOn As Parameter.CRemoteOn
        Private myMemoryReceive As Parameter.CMemoryReceive
        Private myResend As Parameter.CResend
        Private myCloseReceive As Parameter.CCloseReceive
        Private myMultiLinesSetting As Parameter.CMultiLinesSetting
        Private myNightTime As Parameter.CNightTime
        Private myFaxSender As Parameter.CFaxSender
        Private myPCFaxSendSetting As Parameter.CPCFaxSendSetting
        ''' <summary>
        ''' This field and the two apportion fields below hold "On" or "Off" as text, so the
        ''' serialized XML carries that text. The Boolean properties at the end of the class are the
        ''' typed way to read and write them.
        ''' </summary>
        Private myFaxSendCircuitSetting As String
        Private myPCFaxSetting As Parameter.CPCFaxSetting
        Private myReceiveInfoApportion As String
        Private mySenderInfoApportion As String
        ''' <summary>
        ''' Forwarding2 and PCFaxSetting2 use the same types as Forwarding and PCFaxSetting, but the
        ''' constructor creates separate instances for them. Copy and Equals handle each one on its
        ''' own, so a change to one of the pair never shows up in the other.
        ''' </summary>
        Private myForwarding2 As Parameter.CForwarding
        Private myPCFaxSetting2 As Parameter.CPCFaxSetting
        Private myFaxImageQualitySetting As Parameter.CFaxImageQualitySetting
        ''' <summary>
        ''' The flag getters count a value as enabled only when it equals "On" exactly, so any other
        ''' text reads as disabled.
        ''' </summary>
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"

        Public Property FaxID() As Parameter.CFaxID
            Get
                Return myFaxID
            End Get
            Set(ByVal Value As Parameter.CFaxID)
                myFaxID = Value
            End Set
        End Property

        Public Property Information() As Parameter.CInformation
            Get
                Return myInformation
            End Get
            Set(ByVal Value As Parameter.CInformation)
                myInformation = Value
            End Set
        End Property

        Public Property CircuitParameter() As Parameter.CCircuitParameter
            Get
                Return myCircuitParameter
            End Get
            Set(ByVal Value As Parameter.CCircuitParameter)
                myCircuitParameter = Value
            End Set
        End Property

        Public Property SendReceiveMode() As Parameter.CSendReceiveMode
            Get
                Return mySendReceiveMode
            End Get
            Set(ByVal Value As Parameter.CSendReceiveMode)
                mySendReceiveMode = Value
            End Set
        End Property

        Public Property Pbx() As Parameter.CPbx
            Get
                Return myPbx
            End Get
            Set(ByVal Value As Parameter.CPbx)
                myPbx = Value
            End Set
        End Property

        Public Property Report() As Parameter.CFaxPermanentReport
            Get
                Return myReport
            End Get
            Set(ByVal Value As Parameter.CFaxPermanentReport)
                myReport = Value
            End Set
        End Property

        ''' <summary>
        ''' This maps the property to an XML element named Function. Function is a Visual Basic
        ''' keyword and cannot be used bare as a property name.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Function")> _
        Public Property FunctionInfo() As Parameter.CFaxPermanentFunction
            Get
                Return myFunction
            End Get
            Set(ByVal Value As Parameter.CFaxPermanentFunction)
                myFunction = Value
            End Set
        End Property

        Public Property Forwarding() As Parameter.CForwarding
            Get
                Return myForwarding
            End Get
            Set(ByVal Value As Parameter.CForwarding)
                myForwarding = Value
            End Set
        End Property

        Public Property DialIn() As Parameter.CDialIn
            Get
                Return myDialIn
            End Get
            Set(ByVal Value As Parameter.CDialIn)
                myDialIn = Value
            End Set
        End Property

        Public Property RemoteOn() As Parameter.CRemoteOn
            Get
                Return myRemoteOn
            End Get
            Set(ByVal Value As Parameter.CRemoteOn)
                myRemoteOn = Value
            End Set
        End Property

        Public Property MemoryReceive() As Parameter.CMemoryReceive
            Get
                Return myMemoryReceive
            End Get
            Set(ByVal Value As Parameter.CMemoryReceive)
                myMemoryReceive = Value
            End Set
        End Property

        Public Property Resend() As Parameter.CResend
            Get
                Return myResend
            End Get
            Set(ByVal Value As Parameter.CResend)
                myResend = Value
            End Set
        End Property

        Public Property CloseReceive() As Parameter.CCloseReceive
            Get
                Return myCloseReceive
            End Get
            Set(ByVal Value As Parameter.CCloseReceive)
                myCloseReceive = Value
            End Set
        End Property

        Public Property MultiLinesSetting() As Parameter.CMultiLinesSetting
            Get
                Return myMultiLinesSetting
            End Get
            Set(ByVal Value As Parameter.CMultiLinesSetting)
                myMultiLinesSetting = Value
            End Set
        End Property

        Public Property NightTime() As Parameter.CNightTime
            Get
                Return myNightTime
            End Get
            Set(ByVal Value As Parameter.CNightTime)
                myNightTime = Value
            End Set
        End Property

        Public Property FaxSender() As Parameter.CFaxSender
            Get
                Return myFaxSender
            End Get
            Set(ByVal Value As Parameter.CFaxSender)
                myFaxSender = Value
            End Set
        End Property

        Public Property PCFaxSendSetting() As Parameter.CPCFaxSendSetting
            Get
                Return myPCFaxSendSetting
            End Get
            Set(ByVal Value As Parameter.CPCFaxSendSetting)
                myPCFaxSendSetting = Value
            End Set
        End Property

        Public Property FaxSendCircuitSetting() As String
            Get
                Return myFaxSendCircuitSetting
            End Get
            Set(ByVal Value As String)
                myFaxSendCircuitSetting = Value
            End Set
        End Property

        Public Property PCFaxSetting() As Parameter.CPCFaxSetting
            Get
                Return myPCFaxSetting
            End Get
            Set(ByVal Value As Parameter.CPCFaxSetting)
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

        Public Property Forwarding2() As Parameter.CForwarding
            Get
                Return myForwarding2
            End Get
            Set(ByVal Value As Parameter.CForwarding)
                myForwarding2 = Value
            End Set
        End Property

        Public Property PCFaxSetting2() As Parameter.CPCFaxSetting
            Get
                Return myPCFaxSetting2
            End Get
            Set(ByVal Value As Parameter.CPCFaxSetting)
                myPCFaxSetting2 = Value
            End Set
        End Property

        Public Property FaxImageQualitySetting() As Parameter.CFaxImageQualitySetting
            Get
                Return myFaxImageQualitySetting
            End Get
            Set(ByVal Value As Parameter.CFaxImageQualitySetting)
                myFaxImageQualitySetting = Value
            End Set
        End Property

        ''' <summary>
        ''' Creates a fresh object for every nested parameter and sets each text flag to "Off".
        ''' Copy, Equals and the flag properties all rely on this, because they call members on
        ''' these values without checking for Nothing.
        ''' </summary>
        Public Sub New()
            myFaxID = New Parameter.CFaxID
            myInformation = New Parameter.CInformation
            myCircuitParameter = New Parameter.CCircuitParameter
            mySendReceiveMode = New Parameter.CSendReceiveMode
            myPbx = New Parameter.CPbx
            myReport = New Parameter.CFaxPermanentReport
            myFunction = New Parameter.CFaxPermanentFunction
            myForwarding = New Parameter.CForwarding
            myDialIn = New Parameter.CDialIn
            myRemoteOn = New Parameter.CRemoteOn
            myMemoryReceive = New Parameter.CMemoryReceive
            myResend = New Parameter.CResend
            myCloseReceive = New Parameter.CCloseReceive
            myMultiLinesSetting = New Parameter.CMultiLinesSetting
            myNightTime = New Parameter.CNightTime
            myFaxSender = New Parameter.CFaxSender
            myPCFaxSendSetting = New Parameter.CPCFaxSendSetting
            myFaxSendCircuitSetting = COMMON_OFF
            myPCFaxSetting = New Parameter.CPCFaxSetting
            myReceiveInfoApportion = COMMON_OFF
            myForwarding2 = New Parameter.CForwarding
            myPCFaxSetting2 = New Parameter.CPCFaxSetting
            myFaxImageQualitySetting = New Parameter.CFaxImageQualitySetting
            mySenderInfoApportion = COMMON_OFF
        End Sub

        ''' <summary>
        ''' Builds an independent copy: each nested object is copied through its own Copy method. A
        ''' setter that has stored Nothing in any nested property makes this throw at that member.
        ''' The new instance's constructor defaults are overwritten member by member, so no field
        ''' keeps its default.
        ''' </summary>
        Public Function Copy() As CPermanentFax
            Dim objInfo As CPermanentFax
            objInfo = New CPermanentFax
            With objInfo
                .FaxID = Me.FaxID.Copy()
                .Information = Me.Information.Copy()
                .CircuitParameter = Me.CircuitParameter.Copy()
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
                ' The three text flags are assigned directly rather than copied. .NET strings are
                ' immutable, so sharing the reference cannot let one object change the other.
                .FaxSendCircuitSetting = Me.FaxSendCircuitSetting
                .PCFaxSetting = Me.PCFaxSetting.Copy()
                .ReceiveInfoApportion = Me.ReceiveInfoApportion
                .Forwarding2 = Me.Forwarding2.Copy()
                .PCFaxSetting2 = Me.PCFaxSetting2.Copy()
                .FaxImageQualitySetting = Me.FaxImageQualitySetting.Copy()
                .SenderInfoApportion = Me.SenderInfoApportion
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Compares member by member in a fixed order and returns False at the first mismatch, and
        ''' True only if all 24 members match. It overloads rather than overrides Object.Equals, so
        ''' a call made through an Object reference does not reach it. Passing Nothing throws when
        ''' the first member is read.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPermanentFax) As Boolean
            With objInfo
                If Not Me.FaxID.Equals(.FaxID) Then
                    Return False
                End If
                If Not Me.Information.Equals(.Information) Then
                    Return False
                End If
                If Not Me.CircuitParameter.Equals(.CircuitParameter) Then
                    Return False
                End If
                If Not Me.SendReceiveMode.Equals(.SendReceiveMode) Then
                    Return False
                End If
                If Not Me.Pbx.Equals(.Pbx) Then
                    Return False
                End If
                If Not Me.Report.Equals(.Report) Then
                    Return False
                End If
                If Not Me.FunctionInfo.Equals(.FunctionInfo) Then
                    Return False
                End If
                If Not Me.Forwarding.Equals(.Forwarding) Then
                    Return False
                End If
                If Not Me.DialIn.Equals(.DialIn) Then
                    Return False
                End If
                If Not Me.RemoteOn.Equals(.RemoteOn) Then
                    Return False
                End If
                If Not Me.MemoryReceive.Equals(.MemoryReceive) Then
                    Return False
                End If
                If Not Me.Resend.Equals(.Resend) Then
                    Return False
                End If
                If Not Me.CloseReceive.Equals(.CloseReceive) Then
                    Return False
                End If
                If Not Me.MultiLinesSetting.Equals(.MultiLinesSetting) Then
                    Return False
                End If
                If Not Me.NightTime.Equals(.NightTime) Then
                    Return False
                End If
                If Not Me.FaxSender.Equals(.FaxSender) Then
                    Return False
                End If
                If Not Me.PCFaxSendSetting.Equals(.PCFaxSendSetting) Then
                    Return False
                End If
                ' String.Equals is ordinal and case-sensitive, so "On" and "on" count as
                ' different. This side must not be Nothing. If the other side is Nothing, the
                ' result is simply False.
                If Not Me.FaxSendCircuitSetting.Equals(.FaxSendCircuitSetting) Then
                    Return False
                End If
                If Not Me.PCFaxSetting.Equals(.PCFaxSetting) Then
                    Return False
                End If
                If Not Me.ReceiveInfoApportion.Equals(.ReceiveInfoApportion) Then
                    Return False
                End If
                If Not Me.Forwarding2.Equals(.Forwarding2) Then
                    Return False
                End If
                If Not Me.PCFaxSetting2.Equals(.PCFaxSetting2) Then
                    Return False
                End If
                If Not Me.FaxImageQualitySetting.Equals(.FaxImageQualitySetting) Then
                    Return False
                End If
                If Not Me.SenderInfoApportion.Equals(.SenderInfoApportion) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' This is not serialized and stores nothing of its own; it is a typed view over the
        ''' ReceiveInfoApportion text.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property EnableReceiveInfoApportion() As Boolean
            Get
                ' Nothing or empty text reads as False without changing the stored value. Any
                ' other text is True only when it equals "On". For example, "on" or "ON" reads as
                ' False.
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
            Set(ByVal Value As Boolean)
                ' Writes only the two canonical values, so after any set the text is exactly "On"
                ' or "Off".
                If Value Then
                    Me.myReceiveInfoApportion = COMMON_ON
                Else
                    Me.myReceiveInfoApportion = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Works like EnableReceiveInfoApportion but over SenderInfoApportion. Reading it also
        ''' leaves an empty or Nothing value unchanged.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property EnableSenderInfoApportion() As Boolean
            Get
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
            Set(ByVal Value As Boolean)
                If Value Then
                    Me.mySenderInfoApportion = COMMON_ON
                Else
                    Me.mySenderInfoApportion = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' This is not serialized. It is the Boolean view of FaxSendCircuitSetting and, unlike the
        ''' two apportion properties, it repairs the stored text when read.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsFaxSendCircuitSetting() As Boolean
            Get
                ' Reading this property rewrites Nothing or empty text to "Off". After that,
                ' FaxSendCircuitSetting, Equals and serialization all see "Off". For example, an
                ' object loaded with an empty value compares equal to a new object once this
                ' getter has run.
                If String.IsNullOrEmpty(Me.myFaxSendCircuitSetting) Then
                    Me.myFaxSendCircuitSetting = COMMON_OFF
                End If
                If Me.myFaxSendCircuitSetting.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Me.myFaxSendCircuitSetting = COMMON_ON
                Else
                    Me.myFaxSendCircuitSetting = COMMON_OFF
                End If
            End Set
        End Property

    End Class
End Namespace
