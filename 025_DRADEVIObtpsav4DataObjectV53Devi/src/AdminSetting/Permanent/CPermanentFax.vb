' Holds the permanent fax and PC-fax settings as one XML-serializable object tree. Each settings
' group lives in its own parameter object, and three on/off flags are stored as "On"/"Off" text.
' The constructor fills every field with a fresh default, so Copy and Equals can walk all members
' without null checks. A child object later set to Nothing makes both of them throw, and a flag
' set to Nothing makes Equals throw. Copy builds a deep copy by calling each child's Copy, and
' Equals compares the same members in the same order, stopping at the first difference. The
' Boolean properties at the end are XML-ignored views that translate the flag text to and from
' True/False.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    ''' <summary>
    ''' 恒久設定-FAX、PCFAX情報
    ''' </summary>
    <XmlType(TypeName:="Fax")>
    Public Class CPermanentFax

#Region "Field"

        ''' <summary>
        ''' Every object field here is created in New and is expected to stay non-null, because Copy
        ''' and Equals call methods on each of them without checking.
        ''' </summary>
        Private myFaxID As CFaxID

        Private myInformation As CInformation

        Private myCircuitParameter As CCircuitParameter

        Private mySendReceiveMode As CSendReceiveMode

        Private myPbx As CPbx

        Private myReport As CFaxPermanentReport

        ''' <summary>
        ''' Exposed through FunctionInfo, whose XmlElement attribute makes it travel in XML as an
        ''' element named Function.
        ''' </summary>
        Private myFunction As CFaxPermanentFunction
        ''' <summary>
        ''' Forwarding and Forwarding2 hold separate CForwarding instances from New onward, and Copy
        ''' and Equals handle each on its own. A change to one group therefore does not show up in
        ''' the other unless the same instance is assigned to both.
        ''' </summary>
        Private myForwarding As CForwarding

        Private myDialIn As CDialIn

        Private myRemoteOn As CRemoteOn

        Private myMemoryReceive As CMemoryReceive

        Private myResend As CResend
        Private myCloseReceive As CCloseReceive
        Private myMultiLinesSetting As CMultiLinesSetting
        Private myNightTime As CNightTime

        Private myFaxSender As CFaxSender

        Private myPCFaxSendSetting As CPCFaxSendSetting

        ''' <summary>
        ''' Flag text for the send-circuit setting, read and written through
        ''' IsFaxSendCircuitSetting; New sets "Off", and only the exact text "On" counts as enabled.
        ''' </summary>
        Private myFaxSendCircuitSetting As String

        Private myPCFaxSetting As CPCFaxSetting

        ''' <summary>
        ''' Flag text behind EnableReceiveInfoApportion; like the sender flag below, it defaults to
        ''' "Off", and any text other than exactly "On" reads as disabled.
        ''' </summary>
        Private myReceiveInfoApportion As String

        Private mySenderInfoApportion As String

        Private myForwarding2 As CForwarding

        ''' <summary>
        ''' A second CPCFaxSetting kept apart from myPCFaxSetting, created, copied and compared
        ''' separately in the same way as the two forwarding fields.
        ''' </summary>
        Private myPCFaxSetting2 As CPCFaxSetting

        Private myFaxImageQualitySetting As CFaxImageQualitySetting

        ''' <summary>
        ''' The flag properties compare against these with String.Equals, which is ordinal and
        ''' case-sensitive, so stored text such as "on" or "ON" reads as off.
        ''' </summary>
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"

#End Region

#Region "Public"

        ''' <summary>
        ''' Each setter stores the given reference as is, so the caller and this object then share
        ''' that child; take Copy when an independent snapshot is needed. Nothing is accepted by the
        ''' setters but makes Copy and Equals throw later.
        ''' </summary>
        Public Property FaxID() As CFaxID
            Get
                Return (myFaxID)
            End Get
            Set(ByVal sValue As CFaxID)
                myFaxID = sValue
            End Set
        End Property

        Public Property Information() As CInformation
            Get
                Return (myInformation)
            End Get
            Set(ByVal sValue As CInformation)
                myInformation = sValue
            End Set
        End Property

        Public Property CircuitParameter() As CCircuitParameter
            Get
                Return (myCircuitParameter)
            End Get
            Set(ByVal sValue As CCircuitParameter)
                myCircuitParameter = sValue
            End Set
        End Property

        Public Property SendReceiveMode() As CSendReceiveMode
            Get
                Return (mySendReceiveMode)
            End Get
            Set(ByVal sValue As CSendReceiveMode)
                mySendReceiveMode = sValue
            End Set
        End Property

        Public Property Pbx() As CPbx
            Get
                Return (myPbx)
            End Get
            Set(ByVal sValue As CPbx)
                myPbx = sValue
            End Set
        End Property

        Public Property Report() As CFaxPermanentReport
            Get
                Return (myReport)
            End Get
            Set(ByVal sValue As CFaxPermanentReport)
                myReport = sValue
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer reads and writes this property as an element named Function instead of
        ''' FunctionInfo. Renaming the property keeps the XML format, while changing this attribute
        ''' changes it.
        ''' </summary>
        <XmlElement("Function")>
        Public Property FunctionInfo() As CFaxPermanentFunction
            Get
                Return (myFunction)
            End Get
            Set(ByVal sValue As CFaxPermanentFunction)
                myFunction = sValue
            End Set
        End Property

        Public Property Forwarding() As CForwarding
            Get
                Return (myForwarding)
            End Get
            Set(ByVal sValue As CForwarding)
                myForwarding = sValue
            End Set
        End Property

        Public Property DialIn() As CDialIn
            Get
                Return (myDialIn)
            End Get
            Set(ByVal sValue As CDialIn)
                myDialIn = sValue
            End Set
        End Property

        Public Property RemoteOn() As CRemoteOn
            Get
                Return (myRemoteOn)
            End Get
            Set(ByVal sValue As CRemoteOn)
                myRemoteOn = sValue
            End Set
        End Property

        Public Property MemoryReceive() As CMemoryReceive
            Get
                Return (myMemoryReceive)
            End Get
            Set(ByVal sValue As CMemoryReceive)
                myMemoryReceive = sValue
            End Set
        End Property

        Public Property Resend() As CResend
            Get
                Return (myResend)
            End Get
            Set(ByVal sValue As CResend)
                myResend = sValue
            End Set
        End Property

        Public Property CloseReceive() As CCloseReceive
            Get
                Return (myCloseReceive)
            End Get
            Set(ByVal sValue As CCloseReceive)
                myCloseReceive = sValue
            End Set
        End Property

        Public Property MultiLinesSetting() As CMultiLinesSetting
            Get
                Return (myMultiLinesSetting)
            End Get
            Set(ByVal sValue As CMultiLinesSetting)
                myMultiLinesSetting = sValue
            End Set
        End Property

        Public Property NightTime() As CNightTime
            Get
                Return (myNightTime)
            End Get
            Set(ByVal sValue As CNightTime)
                myNightTime = sValue
            End Set
        End Property

        Public Property FaxSender() As CFaxSender
            Get
                Return (myFaxSender)
            End Get
            Set(ByVal sValue As CFaxSender)
                myFaxSender = sValue
            End Set
        End Property

        Public Property PCFaxSendSetting() As CPCFaxSendSetting
            Get
                Return (myPCFaxSendSetting)
            End Get
            Set(ByVal sValue As CPCFaxSendSetting)
                myPCFaxSendSetting = sValue
            End Set
        End Property

        ''' <summary>
        ''' Raw text behind IsFaxSendCircuitSetting; it accepts any string, and reading that Boolean
        ''' property afterwards turns Nothing or empty text into "Off".
        ''' </summary>
        Public Property FaxSendCircuitSetting() As String
            Get
                Return (myFaxSendCircuitSetting)
            End Get
            Set(ByVal sValue As String)
                myFaxSendCircuitSetting = sValue
            End Set
        End Property

        Public Property PCFaxSetting() As CPCFaxSetting
            Get
                Return (myPCFaxSetting)
            End Get
            Set(ByVal sValue As CPCFaxSetting)
                myPCFaxSetting = sValue
            End Set
        End Property

        Public Property ReceiveInfoApportion() As String
            Get
                Return (myReceiveInfoApportion)
            End Get
            Set(ByVal sValue As String)
                myReceiveInfoApportion = sValue
            End Set
        End Property

        Public Property SenderInfoApportion() As String
            Get
                Return (mySenderInfoApportion)
            End Get
            Set(ByVal sValue As String)
                mySenderInfoApportion = sValue
            End Set
        End Property

        Public Property Forwarding2() As CForwarding
            Get
                Return (myForwarding2)
            End Get
            Set(ByVal sValue As CForwarding)
                myForwarding2 = sValue
            End Set
        End Property

        Public Property PCFaxSetting2() As CPCFaxSetting
            Get
                Return (myPCFaxSetting2)
            End Get
            Set(ByVal sValue As CPCFaxSetting)
                myPCFaxSetting2 = sValue
            End Set
        End Property

        Public Property FaxImageQualitySetting() As CFaxImageQualitySetting
            Get
                Return (myFaxImageQualitySetting)
            End Get
            Set(ByVal sValue As CFaxImageQualitySetting)
                myFaxImageQualitySetting = sValue
            End Set
        End Property


        ''' <summary>
        ''' Gives every field a fresh default object or the text "Off", so a new instance is
        ''' complete; when XmlSerializer builds one, elements missing from the input keep these
        ''' defaults.
        ''' </summary>
        Public Sub New()
            myFaxID = New CFaxID
            myInformation = New CInformation
            myCircuitParameter = New CCircuitParameter
            mySendReceiveMode = New CSendReceiveMode
            myPbx = New CPbx

            myReport = New CFaxPermanentReport
            myFunction = New CFaxPermanentFunction

            myForwarding = New CForwarding
            myDialIn = New CDialIn
            myRemoteOn = New CRemoteOn
            myMemoryReceive = New CMemoryReceive
            myResend = New CResend
            myCloseReceive = New CCloseReceive
            myMultiLinesSetting = New CMultiLinesSetting
            myNightTime = New CNightTime


            myFaxSender = New CFaxSender

            myPCFaxSendSetting = New CPCFaxSendSetting
            ' Each of the three flag strings starts as "Off", so every Boolean view reads False on
            ' a new instance.
            myFaxSendCircuitSetting = COMMON_OFF

            myPCFaxSetting = New CPCFaxSetting

            myReceiveInfoApportion = COMMON_OFF
            myForwarding2 = New CForwarding
            myPCFaxSetting2 = New CPCFaxSetting
            myFaxImageQualitySetting = New CFaxImageQualitySetting

            mySenderInfoApportion = COMMON_OFF
        End Sub

        ''' <summary>
        ''' Starts from a new instance and overwrites every default it created. Child objects come
        ''' from their own Copy methods, while the three flag strings are assigned directly; this
        ''' does not link the two objects, because .NET strings are immutable.
        ''' </summary>
        Public Function Copy() As CPermanentFax
            Dim objCopy As New CPermanentFax
            With objCopy
                ' This and each Copy call below throw NullReferenceException if that child was set
                ' to Nothing on this object.
                .FaxID = FaxID.Copy
                .Information = Information.Copy
                .CircuitParameter = CircuitParameter.Copy
                .SendReceiveMode = SendReceiveMode.Copy
                .Pbx = Pbx.Copy
                .Report = Report.Copy
                .FunctionInfo = FunctionInfo.Copy
                .Forwarding = Forwarding.Copy
                .DialIn = DialIn.Copy
                .RemoteOn = RemoteOn.Copy
                .MemoryReceive = MemoryReceive.Copy
                .Resend = Resend.Copy
                .CloseReceive = CloseReceive.Copy
                .MultiLinesSetting = MultiLinesSetting.Copy
                .NightTime = NightTime.Copy
                .FaxSender = FaxSender.Copy
                .PCFaxSendSetting = PCFaxSendSetting.Copy
                .FaxSendCircuitSetting = FaxSendCircuitSetting
                .PCFaxSetting = PCFaxSetting.Copy
                .ReceiveInfoApportion = ReceiveInfoApportion
                .Forwarding2 = Forwarding2.Copy
                .PCFaxSetting2 = PCFaxSetting2.Copy
                .FaxImageQualitySetting = FaxImageQualitySetting.Copy
                .SenderInfoApportion = SenderInfoApportion
            End With
            Return (objCopy)
        End Function

        ''' <summary>
        ''' Compares all members in the same order as Copy and returns False at the first mismatch.
        ''' objInfo must not be Nothing, and each member of this object must be non-null, since
        ''' every check calls Equals on this object's member with the other object's member as
        ''' argument.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPermanentFax) As Boolean
            With objInfo
                ' Children decide equality through their own Equals methods, so what counts as
                ' equal for each settings group is defined in those classes.
                If FaxID.Equals(.FaxID) = False Then
                    Return (False)
                End If
                If Information.Equals(.Information) = False Then
                    Return (False)
                End If
                If CircuitParameter.Equals(.CircuitParameter) = False Then
                    Return (False)
                End If
                If SendReceiveMode.Equals(.SendReceiveMode) = False Then
                    Return (False)
                End If
                If Pbx.Equals(.Pbx) = False Then
                    Return (False)
                End If
                If Report.Equals(.Report) = False Then
                    Return (False)
                End If
                If FunctionInfo.Equals(.FunctionInfo) = False Then
                    Return (False)
                End If
                If Forwarding.Equals(.Forwarding) = False Then
                    Return (False)
                End If
                If DialIn.Equals(.DialIn) = False Then
                    Return (False)
                End If
                If RemoteOn.Equals(.RemoteOn) = False Then
                    Return (False)
                End If
                If MemoryReceive.Equals(.MemoryReceive) = False Then
                    Return (False)
                End If
                If Resend.Equals(.Resend) = False Then
                    Return (False)
                End If
                If CloseReceive.Equals(.CloseReceive) = False Then
                    Return (False)
                End If
                If MultiLinesSetting.Equals(.MultiLinesSetting) = False Then
                    Return (False)
                End If
                If NightTime.Equals(.NightTime) = False Then
                    Return (False)
                End If

                If FaxSender.Equals(.FaxSender) = False Then
                    Return (False)
                End If
                If PCFaxSendSetting.Equals(.PCFaxSendSetting) = False Then
                    Return (False)
                End If
                ' String comparisons here are ordinal and case-sensitive, so "Off" against "off"
                ' returns False, although both read as off through the Boolean view.
                If FaxSendCircuitSetting.Equals(.FaxSendCircuitSetting) = False Then
                    Return (False)
                End If
                If PCFaxSetting.Equals(.PCFaxSetting) = False Then
                    Return (False)
                End If
                If ReceiveInfoApportion.Equals(.ReceiveInfoApportion) = False Then
                    Return (False)
                End If
                If Forwarding2.Equals(.Forwarding2) = False Then
                    Return (False)
                End If
                If PCFaxSetting2.Equals(.PCFaxSetting2) = False Then
                    Return (False)
                End If
                If FaxImageQualitySetting.Equals(.FaxImageQualitySetting) = False Then
                    Return (False)
                End If
                If SenderInfoApportion.Equals(.SenderInfoApportion) = False Then
                    Return (False)
                End If
            End With
            ' Reached only when all 24 members matched, so two fresh instances from New compare
            ' equal as long as the child classes treat their own fresh defaults as equal.
            Return (True)
        End Function

        ''' <summary>
        ''' XML-ignored view of the receive flag, and the getter does not change the field. Nothing
        ''' or empty text gives False, exactly "On" gives True, and anything else, such as "on" or
        ''' "Off", gives False.
        ''' </summary>
        <XmlIgnore()>
        Public Property EnableReceiveInfoApportion() As Boolean
            Get
                If myReceiveInfoApportion Is Nothing OrElse myReceiveInfoApportion.Length = 0 Then
                    Return (False)
                End If

                If myReceiveInfoApportion.Equals(COMMON_ON) Then
                    Return (True)
                Else
                    Return (False)
                End If
            End Get
            Set(ByVal sValue As Boolean)
                ' True stores "On" and False stores "Off", so one read-and-write round trip
                ' replaces empty or unexpected text with "Off".
                If sValue Then
                    myReceiveInfoApportion = COMMON_ON
                Else
                    myReceiveInfoApportion = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same mapping as EnableReceiveInfoApportion, applied to the sender flag: only exactly
        ''' "On" reads True, and the getter leaves Nothing or empty text in place.
        ''' </summary>
        <XmlIgnore()>
        Public Property EnableSenderInfoApportion() As Boolean
            Get
                If mySenderInfoApportion Is Nothing OrElse mySenderInfoApportion.Length = 0 Then
                    Return (False)
                End If

                If mySenderInfoApportion.Equals(COMMON_ON) Then
                    Return (True)
                Else
                    Return (False)
                End If
            End Get
            Set(ByVal sValue As Boolean)
                If sValue Then
                    mySenderInfoApportion = COMMON_ON
                Else
                    mySenderInfoApportion = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Unlike the two views above, this getter writes "Off" into the field when it is Nothing
        ''' or empty, so merely reading it changes FaxSendCircuitSetting. For example, text ""
        ''' becomes "Off" after one read, which can change what Equals returns against an object
        ''' still holding "".
        ''' </summary>
        <XmlIgnore()>
        Public Property IsFaxSendCircuitSetting As Boolean
            Get
                If String.IsNullOrEmpty(myFaxSendCircuitSetting) = True Then
                    myFaxSendCircuitSetting = COMMON_OFF
                End If
                If myFaxSendCircuitSetting.Equals(COMMON_ON) = True Then
                    Return (True)
                Else
                    Return (False)
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter writes only "On" or "Off", the two values New and the getter work
                ' with.
                If value = True Then
                    myFaxSendCircuitSetting = COMMON_ON
                Else
                    myFaxSendCircuitSetting = COMMON_OFF
                End If
            End Set
        End Property

#End Region

    End Class

End Namespace
