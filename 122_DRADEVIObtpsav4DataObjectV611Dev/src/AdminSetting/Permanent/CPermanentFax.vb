' Holds the permanent fax administration settings as a tree of parameter objects plus three string
' switches that use "On" and "Off", and XmlSerializer reads and writes it as the XML type "Fax".
' Copy builds a new instance and fills it member by member, taking a Copy of each object member
' and assigning the strings directly. Equals walks the same 24 members and returns False at the
' first one that differs. The three Boolean properties are not serialized; each one reads and
' writes one string field, mapping exactly "On" to True. Copy and Equals call methods on every
' member without checking it, so every member must be non-Nothing on both instances.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' XmlSerializer uses "Fax" as the XML type name instead of the class name CPermanentFax.
    ''' </summary>
    <XmlTypeAttribute(TypeName:="Fax")> _
    Public Class CPermanentFax

#Region "Fields"
        ''' <summary>
        ''' Every object field is created when the instance is built, so a new or
        ''' deserialized-from-default instance already has a non-Nothing value for each member that
        ''' Copy and Equals use.
        ''' </summary>
        Private myFaxID As New CFaxID()
        Private myInformation As New CInformation()
        Private myCircuitParameter As New CCircuitParameter()
        Private mySendReceiveMode As New CSendReceiveMode()
        Private myPbx As New CPbx()
        Private myReport As New CFaxPermanentReport
        Private myFunction As New CFaxPermanentFunction
        Private myForwarding As New CForwarding()
        Private myDialIn As New CDialIn()
        Private myRemoteOn As New CRemoteOn()
        Private myMemoryReceive As New CMemoryReceive()
        Private myResend As New CResend()
        Private myCloseReceive As New CCloseReceive()
        Private myMultiLinesSetting As New CMultiLinesSetting()
        Private myNightTime As New CNightTime()
        Private myFaxSender As New CFaxSender()
        Private myPCFaxSendSetting As New CPCFaxSendSetting()
        ''' <summary>
        ''' Starts as "Off" so that IsFaxSendCircuitSetting reads False and Equals has a non-Nothing
        ''' string to call on.
        ''' </summary>
        Private myFaxSendCircuitSetting As String = COMMON_OFF
        Private myPCFaxSetting As New CPCFaxSetting()
        ''' <summary>
        ''' Starts as "Off"; EnableReceiveInfoApportion reads and writes this field.
        ''' </summary>
        Private myReceiveInfoApportion As String = COMMON_OFF
        ''' <summary>
        ''' Starts as "Off"; EnableSenderInfoApportion reads and writes this field.
        ''' </summary>
        Private mySenderInfoApportion As String = COMMON_OFF
        ''' <summary>
        ''' A second block of the same type as myForwarding; Copy and Equals handle it separately,
        ''' so the two blocks never share an instance after Copy.
        ''' </summary>
        Private myForwarding2 As New CForwarding()
        ''' <summary>
        ''' A second PC fax block of the same type as myPCFaxSetting; Copy and Equals handle it
        ''' separately from that field.
        ''' </summary>
        Private myPCFaxSetting2 As New CPCFaxSetting()
        Private myFaxImageQualitySetting As New CFaxImageQualitySetting()
        ''' <summary>
        ''' These two strings are the only values the Boolean wrapper setters write; the getters
        ''' compare against "On" with case-sensitive ordinal String.Equals.
        ''' </summary>
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"
#End Region

#Region "Properties"
        Public Property FaxID() As CFaxID
            Get
                Return myFaxID
            End Get
            Set(value As CFaxID)
                myFaxID = value
            End Set
        End Property

        Public Property Information() As CInformation
            Get
                Return myInformation
            End Get
            Set(value As CInformation)
                myInformation = value
            End Set
        End Property

        Public Property CircuitParameter() As CCircuitParameter
            Get
                Return myCircuitParameter
            End Get
            Set(value As CCircuitParameter)
                myCircuitParameter = value
            End Set
        End Property

        Public Property SendReceiveMode() As CSendReceiveMode
            Get
                Return mySendReceiveMode
            End Get
            Set(value As CSendReceiveMode)
                mySendReceiveMode = value
            End Set
        End Property

        Public Property Pbx() As CPbx
            Get
                Return myPbx
            End Get
            Set(value As CPbx)
                myPbx = value
            End Set
        End Property

        Public Property Report() As CFaxPermanentReport
            Get
                Return myReport
            End Get
            Set(value As CFaxPermanentReport)
                myReport = value
            End Set
        End Property

        ''' <summary>
        ''' The property is serialized as an element named "Function", not "FunctionInfo"; renaming
        ''' the element would change the XML that the code reads and writes.
        ''' </summary>
        <XmlElementAttribute(ElementName:="Function")> _
        Public Property FunctionInfo() As CFaxPermanentFunction
            Get
                Return myFunction
            End Get
            Set(value As CFaxPermanentFunction)
                myFunction = value
            End Set
        End Property

        Public Property Forwarding() As CForwarding
            Get
                Return myForwarding
            End Get
            Set(value As CForwarding)
                myForwarding = value
            End Set
        End Property

        Public Property DialIn() As CDialIn
            Get
                Return myDialIn
            End Get
            Set(value As CDialIn)
                myDialIn = value
            End Set
        End Property

        Public Property RemoteOn() As CRemoteOn
            Get
                Return myRemoteOn
            End Get
            Set(value As CRemoteOn)
                myRemoteOn = value
            End Set
        End Property

        Public Property MemoryReceive() As CMemoryReceive
            Get
                Return myMemoryReceive
            End Get
            Set(value As CMemoryReceive)
                myMemoryReceive = value
            End Set
        End Property

        Public Property Resend() As CResend
            Get
                Return myResend
            End Get
            Set(value As CResend)
                myResend = value
            End Set
        End Property

        Public Property CloseReceive() As CCloseReceive
            Get
                Return myCloseReceive
            End Get
            Set(value As CCloseReceive)
                myCloseReceive = value
            End Set
        End Property

        Public Property MultiLinesSetting() As CMultiLinesSetting
            Get
                Return myMultiLinesSetting
            End Get
            Set(value As CMultiLinesSetting)
                myMultiLinesSetting = value
            End Set
        End Property

        Public Property NightTime() As CNightTime
            Get
                Return myNightTime
            End Get
            Set(value As CNightTime)
                myNightTime = value
            End Set
        End Property

        Public Property FaxSender() As CFaxSender
            Get
                Return myFaxSender
            End Get
            Set(value As CFaxSender)
                myFaxSender = value
            End Set
        End Property

        Public Property PCFaxSendSetting() As CPCFaxSendSetting
            Get
                Return myPCFaxSendSetting
            End Get
            Set(value As CPCFaxSendSetting)
                myPCFaxSendSetting = value
            End Set
        End Property

        ''' <summary>
        ''' This is the serialized form of the switch; IsFaxSendCircuitSetting gives the Boolean
        ''' view of the same field.
        ''' </summary>
        Public Property FaxSendCircuitSetting() As String
            Get
                Return myFaxSendCircuitSetting
            End Get
            Set(value As String)
                myFaxSendCircuitSetting = value
            End Set
        End Property

        Public Property PCFaxSetting() As CPCFaxSetting
            Get
                Return myPCFaxSetting
            End Get
            Set(value As CPCFaxSetting)
                myPCFaxSetting = value
            End Set
        End Property

        Public Property ReceiveInfoApportion() As String
            Get
                Return myReceiveInfoApportion
            End Get
            Set(value As String)
                myReceiveInfoApportion = value
            End Set
        End Property

        Public Property SenderInfoApportion() As String
            Get
                Return mySenderInfoApportion
            End Get
            Set(value As String)
                mySenderInfoApportion = value
            End Set
        End Property

        Public Property Forwarding2() As CForwarding
            Get
                Return myForwarding2
            End Get
            Set(value As CForwarding)
                myForwarding2 = value
            End Set
        End Property

        Public Property PCFaxSetting2() As CPCFaxSetting
            Get
                Return myPCFaxSetting2
            End Get
            Set(value As CPCFaxSetting)
                myPCFaxSetting2 = value
            End Set
        End Property

        Public Property FaxImageQualitySetting() As CFaxImageQualitySetting
            Get
                Return myFaxImageQualitySetting
            End Get
            Set(value As CFaxImageQualitySetting)
                myFaxImageQualitySetting = value
            End Set
        End Property

#End Region 'Properties

        ''' <summary>
        ''' Copy property values of instance
        ''' </summary>
        Public Function Copy() As CPermanentFax
            ' The constructor already creates default sub-objects; the assignments below replace
            ' each of them with a copy from this instance.
            Dim result As New CPermanentFax

            With result
                ' Each object member is duplicated through its own Copy, so how deep the result
                ' goes depends on those Copy methods; a Nothing member here raises
                ' NullReferenceException.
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
                ' Strings are immutable, so assigning the same reference does not tie the two
                ' instances together.
                .FaxSendCircuitSetting = Me.FaxSendCircuitSetting
                .PCFaxSetting = Me.PCFaxSetting.Copy()
                .ReceiveInfoApportion = Me.ReceiveInfoApportion
                .Forwarding2 = Me.Forwarding2.Copy()
                .PCFaxSetting2 = Me.PCFaxSetting2.Copy()
                .FaxImageQualitySetting = Me.FaxImageQualitySetting.Copy()
                .SenderInfoApportion = Me.SenderInfoApportion
            End With


            Return result
        End Function

        ''' <summary>
        ''' Check equality two instance of CPermanentFax
        ''' </summary>
        ''' <param name="objInfo">Instance to be compared</param>
        ''' <returns>True if two instances contains same information.False otherwise.</returns>
        Public Function Equals(ByVal objInfo As CPermanentFax) As Boolean
            ' objInfo is used at once, so passing Nothing raises NullReferenceException. This
            ' overload takes CPermanentFax and sits beside Object.Equals(Object); calls with a
            ' CPermanentFax argument bind to it.
            With objInfo
                ' FaxID
                If Not Me.FaxID.Equals(.FaxID) Then
                    Return False
                End If

                ' Information
                If Not Me.Information.Equals(.Information) Then
                    Return False
                End If

                ' CircuitParameter
                If Not Me.CircuitParameter.Equals(.CircuitParameter) Then
                    Return False
                End If

                ' SendReceiveMode
                If Not Me.SendReceiveMode.Equals(.SendReceiveMode) Then
                    Return False
                End If

                ' Pbx
                If Not Me.Pbx.Equals(.Pbx) Then
                    Return False
                End If

                ' Report
                If Not Me.Report.Equals(.Report) Then
                    Return False
                End If

                ' Function
                If Not Me.FunctionInfo.Equals(.FunctionInfo) Then
                    Return False
                End If

                ' Forwarding
                If Not Me.Forwarding.Equals(.Forwarding) Then
                    Return False
                End If

                ' DialIn
                If Not Me.DialIn.Equals(.DialIn) Then
                    Return False
                End If

                ' RemoteOn
                If Not Me.RemoteOn.Equals(.RemoteOn) Then
                    Return False
                End If

                ' MemoryReceive
                If Not Me.MemoryReceive.Equals(.MemoryReceive) Then
                    Return False
                End If

                ' Resend
                If Not Me.Resend.Equals(.Resend) Then
                    Return False
                End If

                ' CloseReceive
                If Not Me.CloseReceive.Equals(.CloseReceive) Then
                    Return False
                End If

                ' MultiLinesSetting
                If Not Me.MultiLinesSetting.Equals(.MultiLinesSetting) Then
                    Return False
                End If

                ' NightTime
                If Not Me.NightTime.Equals(.NightTime) Then
                    Return False
                End If

                ' FaxSender
                If Not Me.FaxSender.Equals(.FaxSender) Then
                    Return False
                End If

                ' PCFaxSendSetting
                If Not Me.PCFaxSendSetting.Equals(.PCFaxSendSetting) Then
                    Return False
                End If

                ' FaxSendCircuitSetting
                If Not Me.FaxSendCircuitSetting.Equals(.FaxSendCircuitSetting) Then
                    Return False
                End If

                ' PCFaxSetting
                If Not Me.PCFaxSetting.Equals(.PCFaxSetting) Then
                    Return False
                End If

                ' ReceiveInfoApportion
                If Not Me.ReceiveInfoApportion.Equals(.ReceiveInfoApportion) Then
                    Return False
                End If

                ' Forwarding2
                If Not Me.Forwarding2.Equals(.Forwarding2) Then
                    Return False
                End If

                ' PCFaxSetting2
                If Not Me.PCFaxSetting2.Equals(.PCFaxSetting2) Then
                    Return False
                End If

                ' FaxImageQualitySetting
                If Not Me.FaxImageQualitySetting.Equals(.FaxImageQualitySetting) Then
                    Return False
                End If

                ' SenderInfoApportion
                If Not Me.SenderInfoApportion.Equals(.SenderInfoApportion) Then
                    Return False
                End If
            End With

            ' Reached only when all 24 members compared equal.
            Return True
        End Function

        ''' <summary>
        ''' Attribute of <see cref="ReceiveInfoApportion "/>
        ''' <remarks>
        ''' This attribute is used to converting value to Bool. And then This value is used to Show/Hide in View.
        ''' </remarks>
        ''' </summary>
        <XmlIgnoreAttribute()> _
        Public Property EnableReceiveInfoApportion() As Boolean
            Get
                ' A Nothing or empty field reads as False, and unlike IsFaxSendCircuitSetting the
                ' field is left unchanged.
                If Me.myReceiveInfoApportion Is Nothing OrElse Me.myReceiveInfoApportion.Length = 0 Then
                    Return False
                End If

                ' Only the exact text "On" gives True; values such as "on" or "True" read as
                ' False.
                If (Me.myReceiveInfoApportion.Equals(COMMON_ON)) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                ' Writing always replaces the stored text with "On" or "Off", whatever other value
                ' it held before.
                If (value) Then
                    Me.myReceiveInfoApportion = COMMON_ON
                Else
                    Me.myReceiveInfoApportion = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Attribute of <see cref="SenderInfoApportion "/>
        ''' <remarks>
        ''' This attribute is used to converting value to Bool. And then This value is used to Show/Hide in View.
        ''' </remarks>
        ''' </summary>
        <XmlIgnoreAttribute()> _
        Public Property EnableSenderInfoApportion() As Boolean
            Get
                ' Same rule as EnableReceiveInfoApportion: Nothing or empty reads as False and the
                ' field is not modified.
                If Me.mySenderInfoApportion Is Nothing OrElse Me.mySenderInfoApportion.Length = 0 Then
                    Return False
                End If

                If (Me.mySenderInfoApportion.Equals(COMMON_ON)) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                ' Writing always normalizes the field to "On" or "Off".
                If (value) Then
                    Me.mySenderInfoApportion = COMMON_ON
                Else
                    Me.mySenderInfoApportion = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' The Boolean view is not serialized; only myFaxSendCircuitSetting is written to XML
        ''' through FaxSendCircuitSetting.
        ''' </summary>
        <XmlIgnoreAttribute()> _
        Public Property IsFaxSendCircuitSetting() As Boolean
            Get
                ' Reading has a side effect: a Nothing or empty field is replaced with "Off"
                ' before the comparison. For example, a field holding "" becomes "Off" and the
                ' getter returns False. After such a read, Equals against an instance that still
                ' holds "" returns False.
                If String.IsNullOrEmpty(Me.myFaxSendCircuitSetting) Then
                    Me.myFaxSendCircuitSetting = COMMON_OFF
                End If

                If (Me.myFaxSendCircuitSetting.Equals(COMMON_ON)) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                ' The setter stores "On" for True and "Off" for False, matching the values the
                ' getter tests for.
                If (value) Then
                    Me.myFaxSendCircuitSetting = COMMON_ON
                Else
                    Me.myFaxSendCircuitSetting = COMMON_OFF
                End If
            End Set
        End Property

    End Class
End Namespace
