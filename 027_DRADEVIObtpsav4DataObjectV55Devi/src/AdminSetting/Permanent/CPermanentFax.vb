' Holds the fax part of a permanent admin setting as one XML-serializable object, which the
' serializer writes under the type name "Fax". Most parts are nested parameter objects created by
' field initializers, so a new instance has none of them left as Nothing. Three On/Off flags are
' stored as strings instead. Copy builds a new instance and fills every property, using each
' nested object's own Copy and sharing the immutable strings. Equals walks the same properties in
' the same order and stops at the first mismatch. Boolean wrappers marked XmlIgnore read and write
' the three flag strings, so only the string form reaches the XML.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' Permanent Fax class
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType("Fax")> _
    Public Class CPermanentFax

#Region "Member"
        ''' <summary>
        ''' Each nested parameter object is created here, so Copy and Equals can call into every one
        ''' without a null check unless a setter later stores Nothing.
        ''' </summary>
        Private myFaxID As New Parameter.CFaxID

        Private myInformation As New Parameter.CInformation

        Private myCircuitParameter As New Parameter.CCircuitParameter

        Private mySendReceiveMode As New Parameter.CSendReceiveMode

        Private myPbx As New Parameter.CPbx

        Private myReport As New Parameter.CFaxPermanentReport

        Private myFunction As New Parameter.CFaxPermanentFunction

        Private myForwarding As New Parameter.CForwarding

        Private myDialIn As New Parameter.CDialIn

        Private myRemoteOn As New Parameter.CRemoteOn

        Private myMemoryReceive As New Parameter.CMemoryReceive

        Private myResend As New Parameter.CResend

        Private myCloseReceive As New Parameter.CCloseReceive

        Private myMultiLinesSetting As New Parameter.CMultiLinesSetting

        Private myNightTime As New Parameter.CNightTime

        Private myFaxSender As New Parameter.CFaxSender

        Private myPCFaxSendSetting As New Parameter.CPCFaxSendSetting

        ''' <summary>
        ''' The send circuit flag is kept as the text "On" or "Off" rather than a Boolean, and
        ''' starts as "Off". IsFaxSendCircuitSetting gives the Boolean reading of this field.
        ''' </summary>
        Private myFaxSendCircuitSetting As String = COMMON_OFF

        Private myPCFaxSetting As New Parameter.CPCFaxSetting

        ''' <summary>
        ''' Both apportion flags follow the same On/Off text convention and start as "Off". Their
        ''' Boolean views are EnableReceiveInfoApportion and EnableSenderInfoApportion.
        ''' </summary>
        Private myReceiveInfoApportion As String = COMMON_OFF
        Private mySenderInfoApportion As String = COMMON_OFF

        ''' <summary>
        ''' A second forwarding block of the same type as myForwarding. It has its own instance and
        ''' is copied and compared independently, so the two never share state unless a caller
        ''' assigns one object to both properties.
        ''' </summary>
        Private myForwarding2 As New Parameter.CForwarding

        ''' <summary>
        ''' A second PC fax block, a separate instance of the same type as myPCFaxSetting, handled
        ''' independently by Copy and Equals.
        ''' </summary>
        Private myPCFaxSetting2 As New Parameter.CPCFaxSetting

        Private myFaxImageQualitySetting As New Parameter.CFaxImageQualitySetting

#End Region

#Region "Constants"
        ''' <summary>
        ''' The Boolean wrappers recognize only these exact strings. Their test is String.Equals,
        ''' which is ordinal and case-sensitive, so a stored "on" reads as False.
        ''' </summary>
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"
#End Region

#Region "Property"

        ''' <summary>
        ''' [Public][Property] Fax ID
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FaxID() As Parameter.CFaxID
            Get
                ' Returns the held instance itself, not a copy, so edits made through the result
                ' change this object. Call Copy for an independent setting.
                Return myFaxID
            End Get
            Set(ByVal Value As Parameter.CFaxID)
                ' Stores the reference as given without copying. If Nothing is stored, Copy and
                ' Equals raise NullReferenceException when they reach this property, and the same
                ' holds for every nested-object setter in this class.
                myFaxID = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets permanent information
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Information() As Parameter.CInformation
            Get
                Return myInformation
            End Get
            Set(ByVal Value As Parameter.CInformation)
                myInformation = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets permanent circuit parameter
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CircuitParameter() As Parameter.CCircuitParameter
            Get
                Return myCircuitParameter
            End Get
            Set(ByVal Value As Parameter.CCircuitParameter)
                myCircuitParameter = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets permanent send receive mode
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SendReceiveMode() As Parameter.CSendReceiveMode
            Get
                Return mySendReceiveMode
            End Get
            Set(ByVal Value As Parameter.CSendReceiveMode)
                mySendReceiveMode = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets permanent pbx 
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Pbx() As Parameter.CPbx
            Get
                Return myPbx
            End Get
            Set(ByVal Value As Parameter.CPbx)
                myPbx = Value
            End Set
        End Property

        ''' <summary>
        ''' [Public][Property] Permanent Report class
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Report() As Parameter.CFaxPermanentReport
            Get
                Return myReport
            End Get
            Set(ByVal Value As Parameter.CFaxPermanentReport)
                myReport = Value
            End Set
        End Property

        ''' <summary>
        ''' [Public][Property] Permanent Function class
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlElement(ElementName:="Function")> _
        Public Property FunctionInfo() As Parameter.CFaxPermanentFunction
            Get
                ' The XmlElement attribute on this property makes the serializer name the element
                ' "Function" instead of using the property name FunctionInfo.
                Return myFunction
            End Get
            Set(ByVal Value As Parameter.CFaxPermanentFunction)
                myFunction = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets fax permanent forwarding
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Forwarding() As Parameter.CForwarding
            Get
                ' Forwarding and Forwarding2 hold separate CForwarding objects. Assigning one
                ' property's object to the other would make later edits through either show up in
                ' both.
                Return myForwarding
            End Get
            Set(ByVal Value As Parameter.CForwarding)
                myForwarding = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets permanent DialIn
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DialIn() As Parameter.CDialIn
            Get
                Return myDialIn
            End Get
            Set(ByVal Value As Parameter.CDialIn)
                myDialIn = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets permanent RemoteOn
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property RemoteOn() As Parameter.CRemoteOn
            Get
                Return myRemoteOn
            End Get
            Set(ByVal Value As Parameter.CRemoteOn)
                myRemoteOn = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets permanent memory receive
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MemoryReceive() As Parameter.CMemoryReceive
            Get
                Return myMemoryReceive
            End Get
            Set(ByVal Value As Parameter.CMemoryReceive)
                myMemoryReceive = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets permanent resend
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Resend() As Parameter.CResend
            Get
                Return myResend
            End Get
            Set(ByVal Value As Parameter.CResend)
                myResend = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets permanent CloseReceive
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CloseReceive() As Parameter.CCloseReceive
            Get
                Return myCloseReceive
            End Get
            Set(ByVal Value As Parameter.CCloseReceive)
                myCloseReceive = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets permanent multilines setting
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MultiLinesSetting() As Parameter.CMultiLinesSetting
            Get
                Return myMultiLinesSetting
            End Get
            Set(ByVal Value As Parameter.CMultiLinesSetting)
                myMultiLinesSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets permanent night time
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property NightTime() As Parameter.CNightTime
            Get
                Return myNightTime
            End Get
            Set(ByVal Value As Parameter.CNightTime)
                myNightTime = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets permanent fax sender
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FaxSender() As Parameter.CFaxSender
            Get
                Return myFaxSender
            End Get
            Set(ByVal Value As Parameter.CFaxSender)
                myFaxSender = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets permanent pcfax send setting
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PCFaxSendSetting() As Parameter.CPCFaxSendSetting
            Get
                Return myPCFaxSendSetting
            End Get
            Set(ByVal Value As Parameter.CPCFaxSendSetting)
                myPCFaxSendSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' Raw text of the send circuit flag. The setter keeps any string unchanged, but
        ''' IsFaxSendCircuitSetting treats everything other than exactly "On" as False.
        ''' </summary>
        Public Property FaxSendCircuitSetting() As String
            Get
                Return myFaxSendCircuitSetting
            End Get
            Set(ByVal value As String)
                myFaxSendCircuitSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets permanent pcfax setting
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PCFaxSetting() As Parameter.CPCFaxSetting
            Get
                Return myPCFaxSetting
            End Get
            Set(ByVal Value As Parameter.CPCFaxSetting)
                myPCFaxSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets permanent receive info apportion
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ReceiveInfoApportion() As String
            Get
                ' Returns the stored text even when it is null or empty.
                ' EnableReceiveInfoApportion reads such a value as False without rewriting it.
                Return myReceiveInfoApportion
            End Get
            Set(ByVal Value As String)
                myReceiveInfoApportion = Value
            End Set
        End Property

        ''' <summary>
        ''' Plain text view of mySenderInfoApportion, which is serialized as is.
        ''' EnableSenderInfoApportion gives its Boolean reading.
        ''' </summary>
        Public Property SenderInfoApportion() As String
            Get
                Return mySenderInfoApportion
            End Get
            Set(ByVal Value As String)
                mySenderInfoApportion = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets permanent Forwarding2
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Forwarding2() As Parameter.CForwarding
            Get
                Return myForwarding2
            End Get
            Set(ByVal Value As Parameter.CForwarding)
                myForwarding2 = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets permanent pcfax setting 2
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PCFaxSetting2() As Parameter.CPCFaxSetting
            Get
                Return myPCFaxSetting2
            End Get
            Set(ByVal Value As Parameter.CPCFaxSetting)
                myPCFaxSetting2 = Value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets FaxImageQualitySetting
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FaxImageQualitySetting() As Parameter.CFaxImageQualitySetting
            Get
                Return myFaxImageQualitySetting
            End Get
            Set(ByVal Value As Parameter.CFaxImageQualitySetting)
                myFaxImageQualitySetting = Value
            End Set
        End Property


#End Region

#Region "Method"

        ''' <summary>
        ''' copy method
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPermanentFax
            ' The new instance starts with its own fresh nested objects from the field
            ' initializers. Each is then replaced below by a copy of this object's value, so the
            ' initial ones are discarded.
            Dim objInfo As New CPermanentFax
            With objInfo
                ' Nested parameters are duplicated through their own Copy methods. The three flag
                ' strings are assigned directly, since .NET strings are immutable and sharing them
                ' cannot link the two objects.
                .FaxID = Me.FaxID.Copy
                .Information = Me.Information.Copy
                .CircuitParameter = Me.CircuitParameter.Copy
                .SendReceiveMode = Me.SendReceiveMode.Copy
                .Pbx = Me.Pbx.Copy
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
                .FaxSendCircuitSetting = Me.FaxSendCircuitSetting
                .PCFaxSetting = Me.PCFaxSetting.Copy()
                .ReceiveInfoApportion = Me.ReceiveInfoApportion
                .Forwarding2 = Me.Forwarding2.Copy()
                .PCFaxSetting2 = Me.PCFaxSetting2.Copy()
                .FaxImageQualitySetting = Me.FaxImageQualitySetting.Copy()
                ' All 24 properties that Equals compares are assigned here. A fresh copy therefore
                ' compares equal to its source, as long as each nested Copy and Equals pair agree
                ' with one another.
                .SenderInfoApportion = Me.SenderInfoApportion
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' Equals method
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CPermanentFax) As Boolean

            ' Compares in the same order as Copy and returns False at the first difference, so
            ' later nested Equals calls are skipped. objInfo must not be Nothing, because reading
            ' its first property would raise NullReferenceException.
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

                ' The flag strings are compared as text, ordinally and case-sensitively. For
                ' example, "on" and "Off" count as different here even though both read as False
                ' through the Boolean wrappers.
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

            ' Reached only when all 24 properties matched.
            Return True
        End Function
#End Region

        ''' <summary>
        ''' XmlIgnore keeps this Boolean out of the XML, so the flag is serialized once, as the
        ''' ReceiveInfoApportion text.
        ''' </summary>
        <XmlIgnore()> _
        Public Property EnableReceiveInfoApportion() As Boolean
            Get
                ' A null or empty field reads as False and the field is left unchanged. This
                ' differs from IsFaxSendCircuitSetting, which rewrites an empty value to "Off".
                If (String.IsNullOrEmpty(myReceiveInfoApportion)) Then
                    Return False
                End If

                ' Only the exact text "On" gives True. "Off", "on", "ON" or any other text gives
                ' False.
                If Me.myReceiveInfoApportion.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Always writes one of the two canonical strings, so a value set here reads back
                ' the same: True stores "On", and the getter then returns True.
                If Value = True Then
                    Me.myReceiveInfoApportion = COMMON_ON
                Else
                    Me.myReceiveInfoApportion = COMMON_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' Boolean view of SenderInfoApportion, excluded from the XML for the same reason as the
        ''' receive flag.
        ''' </summary>
        <XmlIgnore()> _
        Public Property EnableSenderInfoApportion() As Boolean
            Get
                ' Same rule as the receive flag: null or empty gives False and leaves the field as
                ' it is.
                If (String.IsNullOrEmpty(Me.mySenderInfoApportion)) Then
                    Return False
                End If

                ' Only an exact "On" yields True.
                If mySenderInfoApportion.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    mySenderInfoApportion = COMMON_ON
                Else
                    mySenderInfoApportion = COMMON_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' Boolean view of the send circuit flag, excluded from the XML like the other wrappers.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsFaxSendCircuitSetting() As Boolean
            Get
                ' Unlike the apportion getters, this getter rewrites a null or empty field to
                ' "Off". Merely reading the Boolean can therefore change what
                ' FaxSendCircuitSetting returns and what is later serialized.
                If (String.IsNullOrEmpty(myFaxSendCircuitSetting)) Then
                    myFaxSendCircuitSetting = COMMON_OFF
                End If
                ' Example: a stored "On" gives True, while a stored Nothing is first turned into
                ' "Off" above and then gives False.
                If myFaxSendCircuitSetting.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myFaxSendCircuitSetting = COMMON_ON
                Else
                    myFaxSendCircuitSetting = COMMON_OFF
                End If
            End Set
        End Property
    End Class
End Namespace
