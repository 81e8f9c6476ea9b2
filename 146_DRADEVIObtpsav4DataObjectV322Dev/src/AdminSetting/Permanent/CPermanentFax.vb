' Holds the permanent fax settings as a tree of sixteen child setting objects, each exposed
' through a plain read/write property that XmlSerializer reads and writes. Copy builds a new
' instance and fills every slot with the result of the matching child's own Copy. Equals walks the
' same sixteen children in the same order, asks each child's Equals, and stops at the first
' mismatch. The field list, the Copy list and the Equals list must stay in step: a child added to
' one list but not the others is left out of copying or comparison without any error.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    ''' <summary>
    ''' XmlSerializer names this type Fax instead of CPermanentFax, so renaming the class leaves its
    ''' XML type name unchanged.
    ''' </summary>
    <XmlType(TypeName:="Fax")> _
    Public Class CPermanentFax
        ''' <summary>
        ''' Every child field starts as a new default object, so a fresh instance has no Nothing
        ''' slots and Copy and Equals can call into each child directly. If a setter is given
        ''' Nothing, the next Copy or Equals throws NullReferenceException on that slot.
        ''' </summary>
        Private myFaxID As New CFaxID
        Private myInformation As New CInformation
        Private myCircuitParameter As New CCircuitParameter
        Private mySendReceiveMode As New CSendReceiveMode
        Private myPbx As New CPbx
        Private myReport As New CFaxPermanentReport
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
        ''' The XML element for this property is named Function, not FunctionInfo. Renaming the
        ''' property leaves the XML unchanged, while changing ElementName changes which element
        ''' XmlSerializer reads and writes.
        ''' </summary>
        <XmlElement(ElementName:="Function")> _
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
        ''' Starts from a blank instance whose default children, created by New, are then discarded.
        ''' Each slot instead receives whatever that child's Copy returns.
        ''' </summary>
        Public Function Copy() As CPermanentFax
            Dim objInfo As New CPermanentFax()
            With objInfo
                ' Inside the With block, names with a leading dot refer to the new instance
                ' objInfo, and names with Me. refer to this instance.
                .FaxID = Me.FaxID.Copy()
                .Information = Me.Information.Copy()
                .CircuitParameter = Me.CircuitParameter.Copy()
                .SendReceiveMode = Me.SendReceiveMode.Copy()
                ' The unqualified Pbx still resolves to this instance's property, because With
                ' only affects names written with a leading dot, so this line reads the same
                ' source as the Me. lines around it.
                .Pbx = Pbx.Copy()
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
        ''' Compares child by child in field order and returns False at the first child whose Equals
        ''' reports a difference, so it returns True only when all sixteen match. For example, two
        ''' instances that differ only in NightTime pass fourteen checks and return False at the
        ''' fifteenth. objInfo must not be Nothing, because reading .FaxID from it throws
        ''' NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPermanentFax) As Boolean
            With objInfo
                If Me.FaxID.Equals(.FaxID) = False Then Return False
                If Me.Information.Equals(.Information) = False Then Return False
                If Me.CircuitParameter.Equals(.CircuitParameter) = False Then Return False
                If Me.SendReceiveMode.Equals(.SendReceiveMode) = False Then Return False
                If Me.Pbx.Equals(.Pbx) = False Then Return False
                If Me.Report.Equals(.Report) = False Then Return False
                If Me.FunctionInfo.Equals(.FunctionInfo) = False Then Return False
                If Me.Forwarding.Equals(.Forwarding) = False Then Return False
                If Me.DialIn.Equals(.DialIn) = False Then Return False
                If Me.RemoteOn.Equals(.RemoteOn) = False Then Return False
                If Me.MemoryReceive.Equals(.MemoryReceive) = False Then Return False
                If Me.Resend.Equals(.Resend) = False Then Return False
                If Me.CloseReceive.Equals(.CloseReceive) = False Then Return False
                If Me.MultiLinesSetting.Equals(.MultiLinesSetting) = False Then Return False
                If Me.NightTime.Equals(.NightTime) = False Then Return False
                If Me.FaxSender.Equals(.FaxSender) = False Then Return False
            End With
            ' Reached only after every one of the sixteen child comparisons has passed.
            Return True
        End Function
    End Class
End Namespace
