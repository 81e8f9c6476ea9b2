' Holds the permanent fax administration settings for XmlSerializer as a tree of child setting
' objects plus three strings that store On or Off. Each child field starts as a new instance and
' each string starts as Off, so a freshly built object can be copied, compared and serialized with
' no setup. Copy and Equals walk the same 24 members in the same order, so a member added to the
' class takes part in neither until it is added to both. The Boolean properties at the end are
' XmlIgnore views that translate the three strings to and from On and Off.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' XmlSerializer uses Fax as this type's XML name instead of the class name.
    ''' </summary>
    <XmlType(TypeName:="Fax")>
    Public Class CPermanentFax

        ''' <summary>
        ''' Each child object is created here, so a getter returns a usable object unless a caller
        ''' assigns Nothing through the setter; Copy and Equals dereference these fields with no
        ''' null check.
        ''' </summary>
        Private myFaxID As New CFaxID()

        Private myInformation As New CInformation()

        Private myCircuitParameter As New CCircuitParameter()

        Private mySendReceiveMode As New CSendReceiveMode()

        Private myPbx As New CPbx()

        Private myReport As New CFaxPermanentReport()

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
        ''' 4.2.11
        ''' </summary>
        ''' <remarks></remarks>
        Private myFaxSendCircuitSetting As String = COMMON_OFF

        ''' <summary>
        ''' 4.2.9
        ''' </summary>
        ''' <remarks></remarks>
        Private myPCFaxSetting As New CPCFaxSetting

        ''' <summary>
        ''' 4.2.10
        ''' </summary>
        ''' <remarks></remarks>
        Private myReceiveInfoApportion As String = COMMON_OFF

        ''' <summary>
        ''' Starts as Off like the other two strings, so EnableSenderInfoApportion reads False until
        ''' the stored text becomes exactly On.
        ''' </summary>
        Private mySenderInfoApportion As String = COMMON_OFF

        ''' <summary>
        ''' 4.2.13
        ''' </summary>
        ''' <remarks></remarks>
        Private myForwarding2 As New CForwarding

        ''' <summary>
        ''' 4.2.15
        ''' </summary>
        ''' <remarks></remarks>
        Private myPCFaxSetting2 As New CPCFaxSetting

        ''' <summary>
        ''' 4.2.16
        ''' </summary>
        ''' <remarks></remarks>
        Private myFaxImageQualitySetting As New CFaxImageQualitySetting

        ''' <summary>
        ''' The On and Off texts are compared with String.Equals, which is ordinal and
        ''' case-sensitive, so a stored on or ON reads as False in every Boolean view below.
        ''' </summary>
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' 4.1
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FaxID() As CFaxID
            Get
                Return myFaxID
            End Get
            Set(ByVal value As CFaxID)
                ' Setters store the reference they are given, including Nothing, so the caller and
                ' this instance share the same child object until Copy is used.
                myFaxID = value
            End Set
        End Property

        ''' <summary>
        ''' 4.2.1
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Information() As CInformation
            Get
                Return myInformation
            End Get
            Set(ByVal value As CInformation)
                myInformation = value
            End Set
        End Property

        ''' <summary>
        ''' 4.2.2
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CircuitParameter() As CCircuitParameter
            Get
                Return myCircuitParameter
            End Get
            Set(ByVal value As CCircuitParameter)
                myCircuitParameter = value
            End Set
        End Property

        ''' <summary>
        ''' 4.2.3
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SendReceiveMode() As CSendReceiveMode
            Get
                Return mySendReceiveMode
            End Get
            Set(ByVal value As CSendReceiveMode)
                mySendReceiveMode = value
            End Set
        End Property

        ''' <summary>
        ''' 4.2.4
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Pbx() As CPbx
            Get
                Return myPbx
            End Get
            Set(ByVal value As CPbx)
                myPbx = value
            End Set
        End Property

        ''' <summary>
        ''' 4.2.5
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Report() As CFaxPermanentReport
            Get
                Return myReport
            End Get
            Set(ByVal value As CFaxPermanentReport)
                myReport = value
            End Set
        End Property

        ''' <summary>
        ''' 4.2.6
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlElement(ElementName:="Function")>
        Public Property FunctionInfo() As CFaxPermanentFunction
            Get
                ' The attribute above writes this member as the Function element, so renaming the
                ' property leaves the XML unchanged.
                Return myFunction
            End Get
            Set(ByVal value As CFaxPermanentFunction)
                myFunction = value
            End Set
        End Property

        ''' <summary>
        ''' 4.2.7
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Forwarding() As CForwarding
            Get
                Return myForwarding
            End Get
            Set(ByVal value As CForwarding)
                myForwarding = value
            End Set
        End Property

        ''' <summary>
        ''' 4.2.8
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DialIn() As CDialIn
            Get
                Return myDialIn
            End Get
            Set(ByVal value As CDialIn)
                myDialIn = value
            End Set
        End Property

        ''' <summary>
        ''' 4.2.9
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property RemoteOn() As CRemoteOn
            Get
                Return myRemoteOn
            End Get
            Set(ByVal value As CRemoteOn)
                myRemoteOn = value
            End Set
        End Property

        ''' <summary>
        ''' 4.2.10
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MemoryReceive() As CMemoryReceive
            Get
                Return myMemoryReceive
            End Get
            Set(ByVal value As CMemoryReceive)
                myMemoryReceive = value
            End Set
        End Property

        ''' <summary>
        ''' 4.2.11
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Resend() As CResend
            Get
                Return myResend
            End Get
            Set(ByVal value As CResend)
                myResend = value
            End Set
        End Property

        ''' <summary>
        ''' 4.2.12
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CloseReceive() As CCloseReceive
            Get
                Return myCloseReceive
            End Get
            Set(ByVal value As CCloseReceive)
                myCloseReceive = value
            End Set
        End Property

        ''' <summary>
        ''' 4.2.13
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MultiLinesSetting() As CMultiLinesSetting
            Get
                Return myMultiLinesSetting
            End Get
            Set(ByVal value As CMultiLinesSetting)
                myMultiLinesSetting = value
            End Set
        End Property

        ''' <summary>
        ''' 4.2.14
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property NightTime() As CNightTime
            Get
                Return myNightTime
            End Get
            Set(ByVal value As CNightTime)
                myNightTime = value
            End Set
        End Property

        ''' <summary>
        ''' 4.2.15
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FaxSender() As CFaxSender
            Get
                Return myFaxSender
            End Get
            Set(ByVal value As CFaxSender)
                myFaxSender = value
            End Set
        End Property

        ''' <summary>
        ''' 4.2.16
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PCFaxSendSetting() As CPCFaxSendSetting
            Get
                Return myPCFaxSendSetting
            End Get
            Set(ByVal value As CPCFaxSendSetting)
                myPCFaxSendSetting = value
            End Set
        End Property

        ''' <summary>
        ''' 4.2.17
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FaxSendCircuitSetting() As String
            Get
                ' Returns the raw stored text, which may be Nothing or empty if a caller or the
                ' XML set it so; reading IsFaxSendCircuitSetting first replaces either with Off.
                Return myFaxSendCircuitSetting
            End Get
            Set(ByVal value As String)
                myFaxSendCircuitSetting = value
            End Set
        End Property

        ''' <summary>
        ''' 4.2.18
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PCFaxSetting() As CPCFaxSetting
            Get
                Return myPCFaxSetting
            End Get
            Set(ByVal value As CPCFaxSetting)
                myPCFaxSetting = value
            End Set
        End Property

        ''' <summary>
        ''' 4.2.19
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ReceiveInfoApportion() As String
            Get
                Return myReceiveInfoApportion
            End Get
            Set(ByVal value As String)
                myReceiveInfoApportion = value
            End Set
        End Property

        ''' <summary>
        ''' 4.2.22
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SenderInfoApportion() As String
            Get
                Return mySenderInfoApportion
            End Get
            Set(ByVal value As String)
                mySenderInfoApportion = value
            End Set
        End Property
        ''' <summary>
        ''' 4.2.20
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Forwarding2() As CForwarding
            Get
                ' A second CForwarding instance, separate from Forwarding; Copy and Equals handle
                ' the two independently, so changing one never affects the other.
                Return myForwarding2
            End Get
            Set(ByVal value As CForwarding)
                myForwarding2 = value
            End Set
        End Property

        ''' <summary>
        ''' 4.2.21
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PCFaxSetting2() As CPCFaxSetting
            Get
                ' Like Forwarding2, a separate CPCFaxSetting instance that Copy and Equals treat
                ' apart from PCFaxSetting.
                Return myPCFaxSetting2
            End Get
            Set(ByVal value As CPCFaxSetting)
                myPCFaxSetting2 = value
            End Set
        End Property

        ''' <summary>
        ''' 4.2.23
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FaxImageQualitySetting() As CFaxImageQualitySetting
            Get
                Return myFaxImageQualitySetting
            End Get
            Set(ByVal value As CFaxImageQualitySetting)
                myFaxImageQualitySetting = value
            End Set
        End Property

        ''' <summary>
        ''' Builds a new instance and replaces each child with the result of that child's own Copy,
        ''' while the three strings are assigned directly because .NET strings cannot be changed in
        ''' place. Any object-valued property holding Nothing makes this throw
        ''' NullReferenceException at its line.
        ''' </summary>
        Public Function Copy() As CPermanentFax
            ' The default children the constructor creates here are discarded as each assignment
            ' below overwrites them.
            Dim objPermanentFaxCopy As New CPermanentFax()

            objPermanentFaxCopy.FaxID = Me.FaxID.Copy
            objPermanentFaxCopy.Information = Me.Information.Copy
            objPermanentFaxCopy.CircuitParameter = Me.CircuitParameter.Copy
            objPermanentFaxCopy.SendReceiveMode = Me.SendReceiveMode.Copy
            objPermanentFaxCopy.Pbx = Me.Pbx.Copy
            objPermanentFaxCopy.Report = Me.Report.Copy
            objPermanentFaxCopy.FunctionInfo = Me.FunctionInfo.Copy
            objPermanentFaxCopy.Forwarding = Me.Forwarding.Copy
            objPermanentFaxCopy.DialIn = Me.DialIn.Copy
            objPermanentFaxCopy.RemoteOn = Me.RemoteOn.Copy
            objPermanentFaxCopy.MemoryReceive = Me.MemoryReceive.Copy
            objPermanentFaxCopy.Resend = Me.Resend.Copy
            objPermanentFaxCopy.CloseReceive = Me.CloseReceive.Copy
            objPermanentFaxCopy.MultiLinesSetting = Me.MultiLinesSetting.Copy
            objPermanentFaxCopy.NightTime = Me.NightTime.Copy
            objPermanentFaxCopy.FaxSender = Me.FaxSender.Copy
            objPermanentFaxCopy.PCFaxSendSetting = Me.PCFaxSendSetting.Copy
            ' The string is shared rather than duplicated, which gives the copy the same text,
            ' Nothing included.
            objPermanentFaxCopy.FaxSendCircuitSetting = Me.FaxSendCircuitSetting
            objPermanentFaxCopy.PCFaxSetting = Me.PCFaxSetting.Copy
            objPermanentFaxCopy.ReceiveInfoApportion = Me.ReceiveInfoApportion
            objPermanentFaxCopy.Forwarding2 = Me.Forwarding2.Copy
            objPermanentFaxCopy.PCFaxSetting2 = Me.PCFaxSetting2.Copy
            objPermanentFaxCopy.FaxImageQualitySetting = Me.FaxImageQualitySetting.Copy
            objPermanentFaxCopy.SenderInfoApportion = Me.SenderInfoApportion

            Return objPermanentFaxCopy
        End Function


        ''' <summary>
        ''' Compares member by member and returns False at the first mismatch, so later members are
        ''' not examined. It takes a CPermanentFax and is not declared Overrides, so a call through
        ''' an Object reference uses Object.Equals instead. Passing Nothing throws
        ''' NullReferenceException at the first member access.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPermanentFax) As Boolean
            With objInfo
                ' Each child comparison uses that child's own Equals, so what counts as equal for
                ' a child is decided by its class.
                If FaxID.Equals(.FaxID) = False Then Return False
                If Information.Equals(.Information) = False Then Return False
                If CircuitParameter.Equals(.CircuitParameter) = False Then Return False
                If SendReceiveMode.Equals(.SendReceiveMode) = False Then Return False
                If Pbx.Equals(.Pbx) = False Then Return False
                If Report.Equals(.Report) = False Then Return False
                If FunctionInfo.Equals(.FunctionInfo) = False Then Return False
                If Forwarding.Equals(.Forwarding) = False Then Return False
                If DialIn.Equals(.DialIn) = False Then Return False
                If RemoteOn.Equals(.RemoteOn) = False Then Return False
                If MemoryReceive.Equals(.MemoryReceive) = False Then Return False
                If Resend.Equals(.Resend) = False Then Return False
                If CloseReceive.Equals(.CloseReceive) = False Then Return False
                If MultiLinesSetting.Equals(.MultiLinesSetting) = False Then Return False
                If NightTime.Equals(.NightTime) = False Then Return False
                If FaxSender.Equals(.FaxSender) = False Then Return False
                If PCFaxSendSetting.Equals(.PCFaxSendSetting) = False Then Return False
                ' Compares stored text, not its Boolean meaning: an empty string against Off
                ' returns False even though IsFaxSendCircuitSetting reads both as False, and
                ' Nothing on this side throws.
                If FaxSendCircuitSetting.Equals(.FaxSendCircuitSetting) = False Then Return False
                If PCFaxSetting.Equals(.PCFaxSetting) = False Then Return False
                ' Same text comparison as above; on against On gives False here although both read
                ' as False through EnableReceiveInfoApportion.
                If ReceiveInfoApportion.Equals(.ReceiveInfoApportion) = False Then Return False
                If Forwarding2.Equals(.Forwarding2) = False Then Return False
                If PCFaxSetting2.Equals(.PCFaxSetting2) = False Then Return False
                If FaxImageQualitySetting.Equals(.FaxImageQualitySetting) = False Then Return False
                If SenderInfoApportion.Equals(.SenderInfoApportion) = False Then Return False
            End With
            ' Reached only after all 24 members matched.
            Return True
        End Function


        ''' <summary>
        ''' 4.2.7
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()>
        Public Property EnableReceiveInfoApportion() As Boolean
            Get
                ' Nothing and empty are tested first so the Equals call below cannot throw; they
                ' read as False and leave the field as it was, unlike IsFaxSendCircuitSetting.
                If myReceiveInfoApportion Is Nothing OrElse myReceiveInfoApportion.Length = 0 Then Return False
                ' Only the exact text On gives True; on, Off, Yes or any other text gives False.
                If myReceiveInfoApportion.Equals(COMMON_ON) Then Return True
                Return False
            End Get
            Set(Value As Boolean)
                ' A write stores only On or Off, replacing whatever text was read from XML or set
                ' through ReceiveInfoApportion.
                If Value Then
                    myReceiveInfoApportion = COMMON_ON
                Else
                    myReceiveInfoApportion = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Ignored by XmlSerializer, so only the SenderInfoApportion string reaches the XML and
        ''' this property merely converts it.
        ''' </summary>
        <XmlIgnore()>
        Public Property EnableSenderInfoApportion() As Boolean
            Get
                ' Same mapping as EnableReceiveInfoApportion: Nothing, empty or any text other
                ' than exactly On reads as False, and the field is not changed.
                If mySenderInfoApportion Is Nothing OrElse mySenderInfoApportion.Length = 0 Then Return False
                If mySenderInfoApportion.Equals(COMMON_ON) Then Return True
                Return False
            End Get
            Set(Value As Boolean)
                If Value Then
                    mySenderInfoApportion = COMMON_ON
                Else
                    mySenderInfoApportion = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Also ignored by XmlSerializer; FaxSendCircuitSetting carries the value in the XML.
        ''' </summary>
        <XmlIgnore()>
        Public Property IsFaxSendCircuitSetting() As Boolean
            Get
                ' Unlike the two Enable properties, reading here writes Off into the field when it
                ' is Nothing or empty, so a later FaxSendCircuitSetting read, Copy or Equals sees
                ' Off instead.
                If String.IsNullOrEmpty(myFaxSendCircuitSetting) Then
                    myFaxSendCircuitSetting = COMMON_OFF
                End If
                ' The step above ensures the field holds a string here, so this Equals call cannot
                ' throw.
                If myFaxSendCircuitSetting.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(Value As Boolean)
                ' True stores On and False stores Off, the same pair the getter and the other two
                ' views use.
                If Value Then
                    myFaxSendCircuitSetting = COMMON_ON
                Else
                    myFaxSendCircuitSetting = COMMON_OFF
                End If
            End Set
        End Property


    End Class

End Namespace
