' Holds the permanent fax settings as one object that the .NET XmlSerializer reads and writes
' under the type name "Fax". Most settings live in nested objects from the Parameter namespace,
' and three are kept here as "On"/"Off" text. Each nested object is created fresh on construction,
' so a new instance has no empty members. Copy builds a member-by-member duplicate and Equals
' compares member by member over the same list of properties, so a new property must be added to
' both or duplicates and comparisons will ignore it. The three Boolean properties at the end are
' views over the text fields and are left out of the XML.
Namespace AdminSetting.Permanent
    ''' <summary>
    ''' FAXの設定クラスです
    ''' </summary>
    ''' <history>create</history>
    <System.Xml.Serialization.XmlType(TypeName:="Fax")> _
    Public Class CPermanentFax
        ''' <summary>
        ''' Every nested settings field is created with New at construction, so getters return a
        ''' usable object unless a setter stores Nothing. In that case Copy and Equals throw
        ''' NullReferenceException when they reach that member.
        ''' </summary>
        Private myFaxID As New Parameter.CFaxID

        ''' <summary>
        ''' Getters hand out the field itself, not a copy, so a caller that edits the returned
        ''' object changes this instance. Call Copy first when an independent snapshot is needed.
        ''' </summary>
        Public Property FaxID() As Parameter.CFaxID
            Get
                Return myFaxID
            End Get
            Set(ByVal value As Parameter.CFaxID)
                myFaxID = value
            End Set
        End Property

        Private myInformation As New Parameter.CInformation

        Public Property Information() As Parameter.CInformation
            Get
                Return myInformation
            End Get
            Set(ByVal value As Parameter.CInformation)
                myInformation = value
            End Set
        End Property

        Private myCircuitParameter As New Parameter.CCircuitParameter

        Public Property CircuitParameter() As Parameter.CCircuitParameter
            Get
                Return myCircuitParameter
            End Get
            Set(ByVal value As Parameter.CCircuitParameter)
                myCircuitParameter = value
            End Set
        End Property

        Private mySendReceiveMode As New Parameter.CSendReceiveMode

        Public Property SendReceiveMode() As Parameter.CSendReceiveMode
            Get
                Return mySendReceiveMode
            End Get
            Set(ByVal value As Parameter.CSendReceiveMode)
                mySendReceiveMode = value
            End Set
        End Property

        ''' 2011/12/12 A3を変更
        Private myPbx As New Parameter.CPbx

        Public Property Pbx() As Parameter.CPbx
            Get
                Return myPbx
            End Get
            Set(ByVal value As Parameter.CPbx)
                myPbx = value
            End Set
        End Property
        ''' 2011/12/12 A3を変更
        Private myReport As New Parameter.CFaxPermanentReport

        Public Property Report() As Parameter.CFaxPermanentReport
            Get
                Return myReport
            End Get
            Set(ByVal value As Parameter.CFaxPermanentReport)
                myReport = value
            End Set
        End Property

        Private myFunction As New Parameter.CFaxPermanentFunction
        ''' <summary>
        ''' The serializer writes this property as an element named "Function" instead of using the
        ''' property name, so XML for this type must use that element name for the value to load.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Function")> _
        Public Property FunctionInfo() As Parameter.CFaxPermanentFunction
            Get
                Return myFunction
            End Get
            Set(ByVal value As Parameter.CFaxPermanentFunction)
                myFunction = value
            End Set
        End Property
        ''' 2011/12/24 B7を変更
        Private myForwarding As New Parameter.CForwarding

        Public Property Forwarding() As Parameter.CForwarding
            Get
                Return myForwarding
            End Get
            Set(ByVal value As Parameter.CForwarding)
                myForwarding = value
            End Set
        End Property
        ''' 2011/12/24 B7を変更
        Private myDialIn As New Parameter.CDialIn

        Public Property DialIn() As Parameter.CDialIn
            Get
                Return myDialIn
            End Get
            Set(ByVal value As Parameter.CDialIn)
                myDialIn = value
            End Set
        End Property
        ''' 2011/12/24 B7を変更
        Private myRemoteOn As New Parameter.CRemoteOn

        Public Property RemoteOn() As Parameter.CRemoteOn
            Get
                Return myRemoteOn
            End Get
            Set(ByVal value As Parameter.CRemoteOn)
                myRemoteOn = value
            End Set
        End Property
        ''' 2011/12/24 B7を変更
        Private myMemoryReceive As New Parameter.CMemoryReceive

        Public Property MemoryReceive() As Parameter.CMemoryReceive
            Get
                Return myMemoryReceive
            End Get
            Set(ByVal value As Parameter.CMemoryReceive)
                myMemoryReceive = value
            End Set
        End Property
        ''' 2011/12/24 B7を変更
        Private myResend As New Parameter.CResend

        Public Property Resend() As Parameter.CResend
            Get
                Return myResend
            End Get
            Set(ByVal value As Parameter.CResend)
                myResend = value
            End Set
        End Property
        ''' 2011/12/24 B7を変更
        Private myCloseReceive As New Parameter.CCloseReceive

        Public Property CloseReceive() As Parameter.CCloseReceive
            Get
                Return myCloseReceive
            End Get
            Set(ByVal value As Parameter.CCloseReceive)
                myCloseReceive = value
            End Set
        End Property
        ''' 2011/12/24 B7を変更
        Private myMultiLinesSetting As New Parameter.CMultiLinesSetting

        Public Property MultiLinesSetting() As Parameter.CMultiLinesSetting
            Get
                Return myMultiLinesSetting
            End Get
            Set(ByVal value As Parameter.CMultiLinesSetting)
                myMultiLinesSetting = value
            End Set
        End Property

        Private myNightTime As New Parameter.CNightTime

        Public Property NightTime() As Parameter.CNightTime
            Get
                Return myNightTime
            End Get
            Set(ByVal value As Parameter.CNightTime)
                myNightTime = value
            End Set
        End Property

        Private myFaxSender As New Parameter.CFaxSender

        Public Property FaxSender() As Parameter.CFaxSender
            Get
                Return myFaxSender
            End Get
            Set(ByVal value As Parameter.CFaxSender)
                myFaxSender = value
            End Set
        End Property

        ''' <summary>
        ''' PCFaxSetting and PCFaxSetting2 share a type, as do Forwarding and Forwarding2, but each
        ''' is a separate member that Copy and Equals handle on its own.
        ''' </summary>
        Private myPCFaxSendSetting As New Parameter.CPCFaxSendSetting
        Public Property PCFaxSendSetting() As Parameter.CPCFaxSendSetting
            Get
                Return myPCFaxSendSetting
            End Get
            Set(value As Parameter.CPCFaxSendSetting)
                myPCFaxSendSetting = value
            End Set
        End Property
        ''' <summary>
        ''' Starts as "Off", the same text as COMMON_OFF, so IsFaxSendCircuitSetting reads False on
        ''' a new object.
        ''' </summary>
        Private myFaxSendCircuitSetting As String = "Off"
        Public Property FaxSendCircuitSetting() As String
            Get
                Return myFaxSendCircuitSetting
            End Get
            Set(value As String)
                myFaxSendCircuitSetting = value
            End Set
        End Property
        Private myPCFaxSetting As New Parameter.CPCFaxSetting
        Public Property PCFaxSetting() As Parameter.CPCFaxSetting
            Get
                Return myPCFaxSetting
            End Get
            Set(value As Parameter.CPCFaxSetting)
                myPCFaxSetting = value
            End Set
        End Property
        ''' <summary>
        ''' This is the text pair used by the three string switches in this class. Comparisons
        ''' against it are ordinal and case-sensitive, so "on" or "ON" read as off.
        ''' </summary>
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"
        Private myReceiveInfoApportion As String = COMMON_OFF
        Public Property ReceiveInfoApportion() As String
            Get
                Return myReceiveInfoApportion
            End Get
            Set(value As String)
                myReceiveInfoApportion = value
            End Set
        End Property
        Private mySenderInfoApportion As String = COMMON_OFF
        Public Property SenderInfoApportion() As String
            Get
                Return mySenderInfoApportion
            End Get
            Set(value As String)
                mySenderInfoApportion = value
            End Set
        End Property
        ''' <summary>
        ''' A second forwarding setting, held in its own instance from construction and copied and
        ''' compared separately from Forwarding.
        ''' </summary>
        Private myForwarding2 As New Parameter.CForwarding
        Public Property Forwarding2() As Parameter.CForwarding
            Get
                Return myForwarding2
            End Get
            Set(value As Parameter.CForwarding)
                myForwarding2 = value
            End Set
        End Property
        Private myPCFaxSetting2 As New Parameter.CPCFaxSetting
        Public Property PCFaxSetting2() As Parameter.CPCFaxSetting
            Get
                Return myPCFaxSetting2
            End Get
            Set(value As Parameter.CPCFaxSetting)
                myPCFaxSetting2 = value
            End Set
        End Property
        Private myFaxImageQualitySetting As New Parameter.CFaxImageQualitySetting
        Public Property FaxImageQualitySetting() As Parameter.CFaxImageQualitySetting
            Get
                Return myFaxImageQualitySetting
            End Get
            Set(value As Parameter.CFaxImageQualitySetting)
                myFaxImageQualitySetting = value
            End Set
        End Property
        ''' <summary>
        ''' オブジェクトの複製を作成します
        ''' </summary>
        ''' <returns>作成したオブジェクト</returns>
        ''' <history>create</history>
        Public Function Copy() As CPermanentFax
            ' Builds a new object whose constructor already allocates default nested objects, then
            ' replaces every nested object with the result of that member's own Copy. The three
            ' strings are assigned directly, and since .NET strings are immutable, sharing them
            ' cannot leak changes between the two objects.
            Dim myNewObj As New CPermanentFax
            With myNewObj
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
                ' The string switches are copied through the text properties, not the Boolean
                ' views, so a Nothing or empty value is carried over as is rather than turned into
                ' "Off".
                .FaxSendCircuitSetting = Me.FaxSendCircuitSetting
                .PCFaxSetting = Me.PCFaxSetting.Copy
                .ReceiveInfoApportion = Me.ReceiveInfoApportion
                .Forwarding2 = Me.Forwarding2.Copy
                .PCFaxSetting2 = Me.PCFaxSetting2.Copy
                .FaxImageQualitySetting = Me.FaxImageQualitySetting.Copy
                .SenderInfoApportion = Me.SenderInfoApportion
            End With
            ' The source object is not modified; only the new instance is filled in.
            Return myNewObj
        End Function
        ''' <summary>
        ''' オブジェクトの内容を比較します
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>True:同じ内容、False：違う内容</returns>
        ''' <history>create</history>
        Public Overloads Function Equals(ByVal objInfo As CPermanentFax) As Boolean
            ' objInfo must not be Nothing, or the first member access on it throws
            ' NullReferenceException. Checks run in declaration order, stop at the first
            ' difference, and leave each nested comparison to that member's own Equals. Because
            ' this is an Overloads taking CPermanentFax, a call through an Object-typed reference
            ' uses Object.Equals, which compares references.
            Dim myObj As CPermanentFax = objInfo
            If Not Me.FaxID.Equals(myObj.FaxID) Then Return False
            If Not Me.Information.Equals(myObj.Information) Then Return False
            If Not Me.CircuitParameter.Equals(myObj.CircuitParameter) Then Return False
            If Not Me.SendReceiveMode.Equals(myObj.SendReceiveMode) Then Return False
            If Not Me.Pbx.Equals(myObj.Pbx) Then Return False
            If Not Me.Report.Equals(myObj.Report) Then Return False
            If Not Me.FunctionInfo.Equals(myObj.FunctionInfo) Then Return False
            If Not Me.Forwarding.Equals(myObj.Forwarding) Then Return False
            If Not Me.DialIn.Equals(myObj.DialIn) Then Return False
            If Not Me.RemoteOn.Equals(myObj.RemoteOn) Then Return False
            If Not Me.MemoryReceive.Equals(myObj.MemoryReceive) Then Return False
            If Not Me.Resend.Equals(myObj.Resend) Then Return False
            If Not Me.CloseReceive.Equals(myObj.CloseReceive) Then Return False
            If Not Me.MultiLinesSetting.Equals(myObj.MultiLinesSetting) Then Return False
            If Not Me.NightTime.Equals(myObj.NightTime) Then Return False
            If Not Me.FaxSender.Equals(myObj.FaxSender) Then Return False
            If Not Me.PCFaxSendSetting.Equals(myObj.PCFaxSendSetting) Then Return False
            ' String.Equals is ordinal and throws if this object's text is Nothing. For example,
            ' this side "Off" against the other side "" returns False even though both Boolean
            ' views read False. Reading IsFaxSendCircuitSetting first would turn "" into "Off" and
            ' make them match.
            If Not Me.FaxSendCircuitSetting.Equals(myObj.FaxSendCircuitSetting) Then Return False
            If Not Me.PCFaxSetting.Equals(myObj.PCFaxSetting) Then Return False
            If Not Me.ReceiveInfoApportion.Equals(myObj.ReceiveInfoApportion) Then Return False
            If Not Me.Forwarding2.Equals(myObj.Forwarding2) Then Return False
            If Not Me.PCFaxSetting2.Equals(myObj.PCFaxSetting2) Then Return False
            If Not Me.FaxImageQualitySetting.Equals(myObj.FaxImageQualitySetting) Then Return False
            If Not Me.SenderInfoApportion.Equals(myObj.SenderInfoApportion) Then Return False
            myObj = Nothing
            ' Reaching here means every member matched by its own definition of equality.
            Return True
        End Function
        ''' <summary>
        ''' Boolean view of ReceiveInfoApportion, excluded from XML so only the text form is
        ''' serialised. The getter returns True only for exactly "On"; Nothing, empty, "Off" or
        ''' other text such as "on" gives False, and the stored text is left untouched. The setter
        ''' always stores one of the two constants.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property EnableReceiveInfoApportion() As Boolean
            Get
                If myReceiveInfoApportion Is Nothing OrElse myReceiveInfoApportion.Length = 0 Then Return False
                If myReceiveInfoApportion.Equals(COMMON_ON) Then Return True
                Return False
            End Get
            Set(value As Boolean)
                If value = True Then
                    myReceiveInfoApportion = COMMON_ON
                Else
                    myReceiveInfoApportion = COMMON_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' Same mapping as EnableReceiveInfoApportion, applied to SenderInfoApportion, with the
        ''' stored text likewise left unchanged by reads.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property EnableSenderInfoApportion() As Boolean
            Get
                If mySenderInfoApportion Is Nothing OrElse mySenderInfoApportion.Length = 0 Then Return False
                If mySenderInfoApportion.Equals(COMMON_ON) Then Return True
                Return False
            End Get
            Set(value As Boolean)
                If value = True Then
                    mySenderInfoApportion = COMMON_ON
                Else
                    mySenderInfoApportion = COMMON_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' Unlike the two views above, reading this property writes "Off" into the field when it is
        ''' Nothing or empty, so a getter call can change what Equals and the serializer later see.
        ''' For example, "" becomes "Off" and the getter returns False. Only the exact text "On"
        ''' gives True.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsFaxSendCircuitSetting() As Boolean
            Get
                If String.IsNullOrEmpty(myFaxSendCircuitSetting) Then
                    myFaxSendCircuitSetting = COMMON_OFF
                End If
                If myFaxSendCircuitSetting.Equals(COMMON_ON) Then Return True
                Return False
            End Get
            Set(value As Boolean)
                If value = True Then
                    myFaxSendCircuitSetting = COMMON_ON
                Else
                    myFaxSendCircuitSetting = COMMON_OFF
                End If
            End Set
        End Property
    End Class

End Namespace
