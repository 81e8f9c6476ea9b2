' Holds the permanent fax administration settings as an XML-serializable tree written under the
' element name "Fax". Each group of settings is a child object created at construction, and two
' "On"/"Off" text flags sit alongside them. Copy builds a new instance and fills each child with
' that child's own Copy. Equals walks the same properties in the same order and stops at the first
' mismatch. The two Boolean properties are XmlIgnore views over the text flags, so only the
' "On"/"Off" text is serialized.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' ネットワークファクス基本
    ''' </summary>
    <XmlType("Fax")> _
    Public Class CPermanentFax
        '「 On 」 文字定数 
        Const COMMON_ON = "On"
        '「 Off 」 文字定数
        Const COMMON_OFF = "Off"

        ''' <summary>
        ''' Each child starts as a new instance, and Copy and Equals call members on these children
        ''' without null checks, so assigning Nothing to any of them makes those calls throw a
        ''' NullReferenceException.
        ''' </summary>
        Public Property FaxID() As CFaxID = New CFaxID
        Public Property Information() As CInformation = New CInformation
        Public Property CircuitParameter() As CCircuitParameter = New CCircuitParameter()
        Public Property SendReceiveMode() As CSendReceiveMode = New CSendReceiveMode()
        Public Property Pbx() As CPbx = New CPbx()
        Public Property Report() As CFaxPermanentReport = New CFaxPermanentReport()
        ''' <summary>
        ''' The serializer reads and writes this property as the element "Function" rather than
        ''' "FunctionInfo", so XML produced elsewhere must use that element name.
        ''' </summary>
        <XmlElement(ElementName:="Function")> _
        Public Property FunctionInfo() As CFaxPermanentFunction = New CFaxPermanentFunction
        Public Property Forwarding() As CForwarding = New CForwarding()
        Public Property DialIn() As CDialIn = New CDialIn()
        Public Property RemoteOn() As CRemoteOn = New CRemoteOn()
        Public Property MemoryReceive() As CMemoryReceive = New CMemoryReceive()
        Public Property Resend() As CResend = New CResend()
        Public Property CloseReceive() As CCloseReceive = New CCloseReceive()
        Public Property MultiLinesSetting() As CMultiLinesSetting = New CMultiLinesSetting()
        Public Property NightTime() As CNightTime = New CNightTime()
        Public Property FaxSender() As CFaxSender = New CFaxSender()
        Public Property PCFaxSetting() As CPCFaxSetting = New CPCFaxSetting
        ''' <summary>
        ''' This flag starts as "Off", while SenderInfoApportion on the next line has no initializer
        ''' and starts as Nothing; Equals treats the two differently for that reason.
        ''' </summary>
        Public Property ReceiveInfoApportion() As String = COMMON_OFF
        Public Property SenderInfoApportion() As String
        ''' <summary>
        ''' "As New" here has the same effect as the explicit New initializers above, giving a fresh
        ''' CForwarding per instance.
        ''' </summary>
        Public Property Forwarding2() As New CForwarding
        Public Property PCFaxSetting2() As CPCFaxSetting = New CPCFaxSetting
        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns>
        ''' Object of this class
        ''' </returns>
        Public Function Copy() As CPermanentFax
            ' Builds a deep copy, so changing a child setting on the copy leaves this object
            ' unchanged.
            Dim objThis As New CPermanentFax
            With objThis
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
                .PCFaxSetting = Me.PCFaxSetting.Copy
                ' Strings are immutable in .NET, so sharing the same reference between the copy
                ' and the original is enough here.
                .ReceiveInfoApportion = Me.ReceiveInfoApportion
                .SenderInfoApportion = Me.SenderInfoApportion
                .Forwarding2 = Me.Forwarding2.Copy
                .PCFaxSetting2 = Me.PCFaxSetting2.Copy
            End With
            Return objThis
        End Function
        ''' <param name="objInfo"></param>
        ''' <returns>
        ''' true : same
        ''' false : different
        ''' </returns>
        Public Overloads Function Equals(ByVal objInfo As CPermanentFax) As Boolean
            ' objInfo must not be Nothing, because every check reads a member of it. Only a caller
            ' whose argument is typed CPermanentFax reaches this overload. An argument typed
            ' Object goes to the inherited Object.Equals, which compares references.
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
                If Not PCFaxSetting.Equals(.PCFaxSetting) Then Return False
                ' This uses the instance Equals on ReceiveInfoApportion, which throws if this
                ' object's value is Nothing.
                If Not ReceiveInfoApportion.Equals(.ReceiveInfoApportion) Then Return False
                ' The shared String.Equals accepts Nothing on either side, so two objects that
                ' both leave SenderInfoApportion unset compare as equal.
                If Not String.Equals(SenderInfoApportion, .SenderInfoApportion) Then Return False
                If Not Forwarding2.Equals(.Forwarding2) Then Return False
                If Not PCFaxSetting2.Equals(.PCFaxSetting2) Then Return False
            End With
            Return True
        End Function
        ''' <summary>
        ''' Whether using receiving stroke additional information.
        ''' </summary>
        ''' <returns>true:enable false:disable</returns>
        <XmlIgnore()> _
        Public Property EnableReceiveInfoApportion() As Boolean
            Get
                ' Nothing, an empty string and any text other than exactly "On" all read as False.
                ' The comparison is case-sensitive, so "on" also gives False.
                If (ReceiveInfoApportion Is Nothing) OrElse (ReceiveInfoApportion.Length = 0) Then
                    Return False
                End If
                If ReceiveInfoApportion.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter always stores one of the two constants, so a value that is set and
                ' then read comes back unchanged.
                If value Then
                    ReceiveInfoApportion = COMMON_ON
                Else
                    ReceiveInfoApportion = COMMON_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' Whether using sender's information apportion.
        ''' </summary>
        ''' <returns>true:enable false:disable</returns>
        <XmlIgnore()> _
        Public Property EnableSenderInfoApportion() As Boolean
            Get
                ' A new instance leaves SenderInfoApportion as Nothing, so it reports False until
                ' something assigns the flag.
                If (SenderInfoApportion Is Nothing) OrElse (SenderInfoApportion.Length = 0) Then
                    Return False
                End If
                If SenderInfoApportion.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    SenderInfoApportion = COMMON_ON
                Else
                    SenderInfoApportion = COMMON_OFF
                End If
            End Set
        End Property
    End Class
End Namespace
