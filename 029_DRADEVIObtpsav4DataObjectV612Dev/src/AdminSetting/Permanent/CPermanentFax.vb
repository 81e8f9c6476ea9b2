' Groups the permanent fax settings: most members are nested parameter objects created with the
' instance, and three are On/Off strings that start as "Off". Copy and Equals go through every
' member in one fixed list, calling nested Copy and Equals for objects and assigning or comparing
' the strings directly. Three XmlIgnore Boolean properties give callers a True/False view of the
' On/Off strings, while only the strings reach the XML. IsFaxSendCircuitSetting writes "Off" back
' into an empty field when it is read, so reading it can change what Equals and serialization see
' afterwards.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent

    ''' <summary>
    ''' TypeName makes XmlSerializer use Fax as the XML type name, independent of the class name
    ''' CPermanentFax.
    ''' </summary>
    <Xml.Serialization.XmlType(TypeName:="Fax")> _
    Public Class CPermanentFax

        ''' <summary>
        ''' Each nested group is created here, so a new instance needs no null check before Copy or
        ''' Equals touches it.
        ''' </summary>
        Private myFaxID As New CFaxID
        Public Property FaxID() As CFaxID
            Get
                Return myFaxID
            End Get
            Set(ByVal value As CFaxID)
                myFaxID = value
            End Set
        End Property

        Private myInformation As New CInformation
        Public Property Information() As CInformation
            Get
                Return myInformation
            End Get
            Set(ByVal value As CInformation)
                myInformation = value
            End Set
        End Property

        Private myCircuitParameter As New CCircuitParameter
        Public Property CircuitParameter() As CCircuitParameter
            Get
                Return myCircuitParameter
            End Get
            Set(ByVal value As CCircuitParameter)
                myCircuitParameter = value
            End Set
        End Property

        Private mySendReceiveMode As New CSendReceiveMode
        Public Property SendReceiveMode() As CSendReceiveMode
            Get
                Return mySendReceiveMode
            End Get
            Set(ByVal value As CSendReceiveMode)
                mySendReceiveMode = value
            End Set
        End Property

        Private myPbx As New CPbx
        Public Property Pbx() As CPbx
            Get
                Return myPbx
            End Get
            Set(ByVal value As CPbx)
                myPbx = value
            End Set
        End Property

        ''' <summary>
        ''' CFaxPermanentReport is the fax report type; the copy and Ifax settings hold their own
        ''' report classes.
        ''' </summary>
        Private myReport As New CFaxPermanentReport
        Public Property Report() As CFaxPermanentReport
            Get
                Return myReport
            End Get
            Set(ByVal value As CFaxPermanentReport)
                myReport = value
            End Set
        End Property

        Private myFunction As New CFaxPermanentFunction
        ''' <summary>
        ''' XmlSerializer reads and writes this member as an element named Function, while code uses
        ''' the property name FunctionInfo.
        ''' </summary>
        <Xml.Serialization.XmlElement(ElementName:="Function")> _
        Public Property FunctionInfo() As CFaxPermanentFunction
            Get
                Return myFunction
            End Get
            Set(ByVal value As CFaxPermanentFunction)
                myFunction = value
            End Set
        End Property

        ''' <summary>
        ''' Forwarding and Forwarding2 are two independent CForwarding objects. Copy and Equals
        ''' handle each one separately, so changing one does not affect the other unless a caller
        ''' assigns the same object to both.
        ''' </summary>
        Private myForwarding As New CForwarding
        Public Property Forwarding() As CForwarding
            Get
                Return myForwarding
            End Get
            Set(ByVal value As CForwarding)
                myForwarding = value
            End Set
        End Property

        Private myDialIn As New CDialIn
        Public Property DialIn() As CDialIn
            Get
                Return myDialIn
            End Get
            Set(ByVal value As CDialIn)
                myDialIn = value
            End Set
        End Property

        Private myRemoteOn As New CRemoteOn
        Public Property RemoteOn() As CRemoteOn
            Get
                Return myRemoteOn
            End Get
            Set(ByVal value As CRemoteOn)
                myRemoteOn = value
            End Set
        End Property

        Private myMemoryReceive As New CMemoryReceive
        Public Property MemoryReceive() As CMemoryReceive
            Get
                Return myMemoryReceive
            End Get
            Set(ByVal value As CMemoryReceive)
                myMemoryReceive = value
            End Set
        End Property

        Private myResend As New CResend
        Public Property Resend() As CResend
            Get
                Return myResend
            End Get
            Set(ByVal value As CResend)
                myResend = value
            End Set
        End Property

        Private myCloseReceive As New CCloseReceive
        Public Property CloseReceive() As CCloseReceive
            Get
                Return myCloseReceive
            End Get
            Set(ByVal value As CCloseReceive)
                myCloseReceive = value
            End Set
        End Property

        Private myMultiLinesSetting As New CMultiLinesSetting
        Public Property MultiLinesSetting() As CMultiLinesSetting
            Get
                Return myMultiLinesSetting
            End Get
            Set(ByVal value As CMultiLinesSetting)
                myMultiLinesSetting = value
            End Set
        End Property

        Private myNightTime As New CNightTime
        Public Property NightTime() As CNightTime
            Get
                Return myNightTime
            End Get
            Set(ByVal value As CNightTime)
                myNightTime = value
            End Set
        End Property

        Private myFaxSender As New CFaxSender
        Public Property FaxSender() As CFaxSender
            Get
                Return myFaxSender
            End Get
            Set(ByVal value As CFaxSender)
                myFaxSender = value
            End Set
        End Property

        Private myPCFaxSendSetting As New CPCFaxSendSetting
        Public Property PCFaxSendSetting() As CPCFaxSendSetting
            Get
                Return myPCFaxSendSetting
            End Get
            Set(ByVal value As CPCFaxSendSetting)
                myPCFaxSendSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Starts as "Off" through COMMON_OFF. A constant can be used before its declaration
        ''' further down, so the order of these initializers does not matter.
        ''' </summary>
        Private myFaxSendCircuitSetting As String = COMMON_OFF
        Public Property FaxSendCircuitSetting() As String
            Get
                Return myFaxSendCircuitSetting
            End Get
            Set(ByVal value As String)
                myFaxSendCircuitSetting = value
            End Set
        End Property

        ''' <summary>
        ''' PCFaxSetting and PCFaxSetting2 are separate objects, like the two forwarding groups.
        ''' </summary>
        Private myPCFaxSetting As New CPCFaxSetting
        Public Property PCFaxSetting() As CPCFaxSetting
            Get
                Return myPCFaxSetting
            End Get
            Set(ByVal value As CPCFaxSetting)
                myPCFaxSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to "Off". EnableReceiveInfoApportion is the Boolean view of this string.
        ''' </summary>
        Private myReceiveInfoApportion As String = COMMON_OFF
        Public Property ReceiveInfoApportion() As String
            Get
                Return myReceiveInfoApportion
            End Get
            Set(ByVal value As String)
                myReceiveInfoApportion = value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to "Off". EnableSenderInfoApportion reads and writes this string.
        ''' </summary>
        Private mySenderInfoApportion As String = COMMON_OFF
        Public Property SenderInfoApportion() As String
            Get
                Return mySenderInfoApportion
            End Get
            Set(ByVal value As String)
                mySenderInfoApportion = value
            End Set
        End Property

        Private myForwarding2 As New CForwarding
        Public Property Forwarding2() As CForwarding
            Get
                Return myForwarding2
            End Get
            Set(ByVal value As CForwarding)
                myForwarding2 = value
            End Set
        End Property

        Private myPCFaxSetting2 As New CPCFaxSetting
        Public Property PCFaxSetting2() As CPCFaxSetting
            Get
                Return myPCFaxSetting2
            End Get
            Set(ByVal value As CPCFaxSetting)
                myPCFaxSetting2 = value
            End Set
        End Property

        Private myFaxImageQualitySetting As New CFaxImageQualitySetting
        Public Property FaxImageQualitySetting() As CFaxImageQualitySetting
            Get
                Return myFaxImageQualitySetting
            End Get
            Set(ByVal value As CFaxImageQualitySetting)
                myFaxImageQualitySetting = value
            End Set
        End Property

        ''' <summary>
        ''' Only these two spellings count. The Boolean properties compare ordinally against "On",
        ''' so "on" or "ON" reads as False.
        ''' </summary>
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' Builds a new CPermanentFax and overwrites all twenty-four members. The three On/Off
        ''' strings are assigned directly, and the other twenty-one members are replaced by their
        ''' own Copy results, so all of the new instance's default objects and "Off" values are
        ''' overwritten. Each setter is independent, so the order of the assignments carries no
        ''' meaning.
        ''' </summary>
        Public Function Copy() As CPermanentFax
            Dim retCopy As New CPermanentFax
            With retCopy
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
                ' Assigned as it is, so an empty or Nothing value is copied unchanged rather than
                ' turned into "Off".
                .FaxSendCircuitSetting = FaxSendCircuitSetting
                .PCFaxSetting = PCFaxSetting.Copy
                .ReceiveInfoApportion = ReceiveInfoApportion

                .Forwarding2 = Forwarding2.Copy
                .PCFaxSetting2 = PCFaxSetting2.Copy

                .FaxImageQualitySetting = FaxImageQualitySetting.Copy
                .SenderInfoApportion = SenderInfoApportion
            End With
            Return retCopy
        End Function

        ''' <summary>
        ''' Compares the same twenty-four members as Copy and returns False at the first difference;
        ''' objInfo must not be Nothing. The On/Off strings are compared with case-sensitive
        ''' String.Equals. So "Off" against "" counts as a difference, even though
        ''' EnableReceiveInfoApportion reads False for both.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPermanentFax) As Boolean
            With objInfo
                If Not FaxID.Equals(.FaxID) Then Return False
                If Not Information.Equals(.Information) Then Return False
                If Not CircuitParameter.Equals(.CircuitParameter) Then Return False
                If Not SendReceiveMode.Equals(.SendReceiveMode) Then Return False
                If Not Pbx.Equals(.Pbx) Then Return False
                If Not Report.Equals(.Report) Then Return False
                If Not FunctionInfo.Equals(.FunctionInfo) Then Return False
                If Not Forwarding.Equals(.Forwarding) Then Return False
                If Not DialIn.Equals(.DialIn) Then Return False
                If Not RemoteOn.Equals(.RemoteOn) Then Return False
                If Not MemoryReceive.Equals(.MemoryReceive) Then Return False
                If Not Resend.Equals(.Resend) Then Return False
                If Not CloseReceive.Equals(.CloseReceive) Then Return False
                If Not MultiLinesSetting.Equals(.MultiLinesSetting) Then Return False
                If Not NightTime.Equals(.NightTime) Then Return False

                If Not FaxSender.Equals(.FaxSender) Then Return False
                If Not PCFaxSendSetting.Equals(.PCFaxSendSetting) Then Return False
                ' If this side holds Nothing, this call raises NullReferenceException. A prior
                ' read of IsFaxSendCircuitSetting would already have replaced Nothing or "" with
                ' "Off".
                If Not FaxSendCircuitSetting.Equals(.FaxSendCircuitSetting) Then Return False
                If Not PCFaxSetting.Equals(.PCFaxSetting) Then Return False
                If Not ReceiveInfoApportion.Equals(.ReceiveInfoApportion) Then Return False

                If Not Forwarding2.Equals(.Forwarding2) Then Return False
                If Not PCFaxSetting2.Equals(.PCFaxSetting2) Then Return False

                If Not FaxImageQualitySetting.Equals(.FaxImageQualitySetting) Then Return False
                If Not SenderInfoApportion.Equals(.SenderInfoApportion) Then Return False

            End With
            Return True
        End Function

        ''' <summary>
        ''' XmlIgnore keeps this Boolean out of the XML, so only the ReceiveInfoApportion string is
        ''' stored.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property EnableReceiveInfoApportion() As Boolean
            Get
                ' Nothing or "" reads as False without touching the field, so unlike
                ' IsFaxSendCircuitSetting this getter has no side effect.
                If myReceiveInfoApportion Is Nothing OrElse myReceiveInfoApportion.Length = 0 Then
                    Return False
                End If
                ' Only an exact "On" gives True; "Off", "on" or any other text gives False.
                If myReceiveInfoApportion.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter always writes one of the two constants, so after any assignment
                ' through it the string is exactly "On" or "Off".
                If value Then
                    myReceiveInfoApportion = COMMON_ON
                Else
                    myReceiveInfoApportion = COMMON_OFF
                End If
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property EnableSenderInfoApportion() As Boolean
            Get
                ' Same mapping as EnableReceiveInfoApportion, applied to SenderInfoApportion:
                ' Nothing, "" and any text other than "On" read as False.
                If mySenderInfoApportion Is Nothing OrElse mySenderInfoApportion.Length = 0 Then
                    Return False
                End If
                If mySenderInfoApportion.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    mySenderInfoApportion = COMMON_ON
                Else
                    mySenderInfoApportion = COMMON_OFF
                End If
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsFaxSendCircuitSetting() As Boolean
            Get
                ' Unlike the two apportion getters, this one stores "Off" back into the field when
                ' it is Nothing or empty. After that, FaxSendCircuitSetting returns "Off", Copy
                ' carries "Off" and Equals compares "Off". Example: a document with an empty
                ' FaxSendCircuitSetting element leaves "" in the field, and one read of this
                ' property changes it to "Off".
                If String.IsNullOrEmpty(myFaxSendCircuitSetting) Then
                    myFaxSendCircuitSetting = COMMON_OFF
                End If
                If myFaxSendCircuitSetting.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myFaxSendCircuitSetting = COMMON_ON
                Else
                    myFaxSendCircuitSetting = COMMON_OFF
                End If
            End Set
        End Property

    End Class
End Namespace
