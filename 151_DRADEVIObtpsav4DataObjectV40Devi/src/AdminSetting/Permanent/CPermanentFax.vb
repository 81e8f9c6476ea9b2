' Holds a device's permanent fax settings as a tree of sixteen child setting objects, one per
' property, and lets the tree be cloned and compared. The constructor fills every slot. Copy
' builds a new instance and puts each child's own Copy result into the matching slot. Equals walks
' the same sixteen children in the same order and stops at the first mismatch. XML serialization
' writes the class under the type name Fax and writes the FunctionInfo property as the element
' Function.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    <System.Xml.Serialization.XmlType(TypeName:="Fax")> _
    Public Class CPermanentFax
        ''' <summary>
        ''' Creates a default child for every property, because Copy and Equals dereference each
        ''' child without a null check. XmlSerializer also calls this constructor before reading, so
        ''' any child element missing from the XML keeps the default made here.
        ''' </summary>
        Public Sub New()
            Me.FaxID = New CFaxID
            Me.Information = New CInformation
            Me.CircuitParameter = New CCircuitParameter
            Me.SendReceiveMode = New CSendReceiveMode
            Me.Pbx = New CPbx
            Me.Report = New CFaxPermanentReport
            Me.FunctionInfo = New CFaxPermanentFunction
            Me.Forwarding = New CForwarding
            Me.DialIn = New CDialIn
            Me.RemoteOn = New CRemoteOn
            Me.MemoryReceive = New CMemoryReceive
            Me.Resend = New CResend
            Me.CloseReceive = New CCloseReceive
            Me.MultiLinesSetting = New CMultiLinesSetting
            Me.NightTime = New CNightTime
            Me.FaxSender = New CFaxSender
        End Sub

        ''' <summary>
        ''' The backing fields hold the child objects by reference. The setters store whatever is
        ''' passed, including Nothing, without any check.
        ''' </summary>
        Private myFaxID As CFaxID
        Private myInformation As CInformation
        Private myCircuitParameter As CCircuitParameter

        Private mySendReceiveMode As CSendReceiveMode
        Private myPbx As CPbx
        Private myReport As CFaxPermanentReport
        ''' <summary>
        ''' Backs FunctionInfo. The XML element name comes from the attribute on that property, so
        ''' renaming this field or the property does not change the serialized name.
        ''' </summary>
        Private myFunction As CFaxPermanentFunction
        Private myForwarding As CForwarding
        Private myDialIn As CDialIn
        Private myRemoteOn As CRemoteOn
        Private myMemoryReceive As CMemoryReceive
        Private myResend As CResend
        Private myCloseReceive As CCloseReceive
        Private myMultiLinesSetting As CMultiLinesSetting
        Private myNightTime As CNightTime
        Private myFaxSender As CFaxSender
        Public Property FaxID() As CFaxID
            Get
                Return myFaxID
            End Get
            Set(ByVal value As CFaxID)
                myFaxID = value
            End Set
        End Property

        Public Property Information() As CInformation
            Get
                Return myInformation
            End Get
            Set(ByVal value As CInformation)
                myInformation = value
            End Set
        End Property

        Public Property CircuitParameter() As CCircuitParameter
            Get
                Return myCircuitParameter
            End Get
            Set(ByVal value As CCircuitParameter)
                myCircuitParameter = value
            End Set
        End Property

        Public Property SendReceiveMode() As CSendReceiveMode
            Get
                Return mySendReceiveMode
            End Get
            Set(ByVal value As CSendReceiveMode)
                mySendReceiveMode = value
            End Set
        End Property

        Public Property Pbx() As CPbx
            Get
                Return myPbx
            End Get
            Set(ByVal value As CPbx)
                myPbx = value
            End Set
        End Property

        Public Property Report() As CFaxPermanentReport
            Get
                Return myReport
            End Get
            Set(ByVal value As CFaxPermanentReport)
                myReport = value
            End Set
        End Property

        ''' <summary>
        ''' Code sees the name FunctionInfo while XML uses the element Function. Changing
        ''' ElementName would stop existing XML from binding to this property.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Function")> _
        Public Property FunctionInfo() As CFaxPermanentFunction
            Get
                Return myFunction
            End Get
            Set(ByVal value As CFaxPermanentFunction)
                myFunction = value
            End Set
        End Property

        Public Property Forwarding() As CForwarding
            Get
                Return myForwarding
            End Get
            Set(ByVal value As CForwarding)
                myForwarding = value
            End Set
        End Property

        Public Property DialIn() As CDialIn
            Get
                Return myDialIn
            End Get
            Set(ByVal value As CDialIn)
                myDialIn = value
            End Set
        End Property

        Public Property RemoteOn() As CRemoteOn
            Get
                Return myRemoteOn
            End Get
            Set(ByVal value As CRemoteOn)
                myRemoteOn = value
            End Set
        End Property

        Public Property MemoryReceive() As CMemoryReceive
            Get
                Return myMemoryReceive
            End Get
            Set(ByVal value As CMemoryReceive)
                myMemoryReceive = value
            End Set
        End Property

        Public Property Resend() As CResend
            Get
                Return myResend
            End Get
            Set(ByVal value As CResend)
                myResend = value
            End Set
        End Property

        Public Property CloseReceive() As CCloseReceive
            Get
                Return myCloseReceive
            End Get
            Set(ByVal value As CCloseReceive)
                myCloseReceive = value
            End Set
        End Property

        Public Property MultiLinesSetting() As CMultiLinesSetting
            Get
                Return myMultiLinesSetting
            End Get
            Set(ByVal value As CMultiLinesSetting)
                myMultiLinesSetting = value
            End Set
        End Property

        Public Property NightTime() As CNightTime
            Get
                Return myNightTime
            End Get
            Set(ByVal value As CNightTime)
                myNightTime = value
            End Set
        End Property

        Public Property FaxSender() As CFaxSender
            Get
                Return myFaxSender
            End Get
            Set(ByVal value As CFaxSender)
                myFaxSender = value
            End Set
        End Property

        ''' <summary>
        ''' The result holds each child's own Copy result rather than this instance's child objects,
        ''' so how deep the clone goes depends on those Copy methods. A child set to Nothing on this
        ''' instance makes its Copy call throw NullReferenceException.
        ''' </summary>
        Public Function Copy() As CPermanentFax
            ' objInfo starts with the constructor's default children, and the With block then
            ' replaces them one by one. A property added to the constructor but not to this block
            ' would keep its default in the copy instead of the source value.
            Dim objInfo As New CPermanentFax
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
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Compares child by child in declaration order and returns False at the first child whose
        ''' own Equals reports a difference. It returns True only when all sixteen agree. Passing
        ''' Nothing throws NullReferenceException at the first .FaxID access, and so does any child
        ''' of this instance that is Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPermanentFax) As Boolean
            ' A new property must be added here as well as to the constructor and Copy, or
            ' differences in it are silently ignored.
            With objInfo
                If Not Me.FaxID.Equals(.FaxID) Then Return False
                If Not Me.Information.Equals(.Information) Then Return False
                If Not Me.CircuitParameter.Equals(.CircuitParameter) Then Return False
                If Not Me.SendReceiveMode.Equals(.SendReceiveMode) Then Return False
                If Not Me.Pbx.Equals(.Pbx) Then Return False
                If Not Me.Report.Equals(.Report) Then Return False
                If Not Me.FunctionInfo.Equals(.FunctionInfo) Then Return False
                If Not Me.Forwarding.Equals(.Forwarding) Then Return False
                If Not Me.DialIn.Equals(.DialIn) Then Return False
                If Not Me.RemoteOn.Equals(.RemoteOn) Then Return False
                If Not Me.MemoryReceive.Equals(.MemoryReceive) Then Return False
                If Not Me.Resend.Equals(.Resend) Then Return False
                If Not Me.CloseReceive.Equals(.CloseReceive) Then Return False
                If Not Me.MultiLinesSetting.Equals(.MultiLinesSetting) Then Return False
                If Not Me.NightTime.Equals(.NightTime) Then Return False
                If Not Me.FaxSender.Equals(.FaxSender) Then Return False
            End With
            ' Reached only after all sixteen child comparisons have passed.
            Return True
        End Function
    End Class
End Namespace
