' Holds the permanent fax administration settings as one XML-serializable object made of fifteen
' nested setting objects, each exposed through a plain get/set property. The constructor creates a
' fresh instance of every nested setting, so a new object never starts with a Nothing member. Copy
' builds an independent object by asking each member for its own Copy. Equals compares the members
' one by one. Both therefore rely on every member being set, and on each member type providing
' matching Copy and Equals methods. Two instances share state only when a caller assigns the same
' nested object to both.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
   ''' <summary>
   ''' Object Information For Fax Permanent(PSA V2)
   ''' <para>Name Space: bt.psa.v2.DataObject.Device.AdminSetting.Permanent</para>
   ''' <para>Class Name: CPermanentFax</para>
   ''' </summary>
    <XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent")> _
    Public Class CPermanentFax
        ''' <summary>
        ''' Backing fields for the nested settings. New fills each one and only its property setter
        ''' replaces it, so all of them stay non-Nothing unless a caller assigns Nothing.
        ''' </summary>
        Private myFaxID As CFaxID
        Private myInformation As CInformation
        Private myCircuitParameter As CCircuitParameter
        Private mySendReceiveMode As CSendReceiveMode

        Private myPbx As CPbx

        ''' <summary>
        ''' Report and function use fax-specific types, separate from the report type used by the
        ''' Internet fax settings.
        ''' </summary>
        Private myReport As CFaxPermanentReport
        Private myFunction As CFaxPermanentFunction
        Private myForwarding As CForwarding
        Private myDialIn As CDialIn
        Private myRemoteOn As CRemoteOn
        Private myMemoryReceive As CMemoryReceive
        Private myResend As CResend
        Private myCloseReceive As CCloseReceive
        Private myMultiLinesSetting As CMultiLinesSetting
        Private myNightTime As CNightTime

        ''' <summary>
        ''' Fax ID (5.1)
        ''' </summary>
        Public Property FaxID() As CFaxID
            Get
                Return myFaxID
            End Get
            Set(ByVal value As CFaxID)
                ' The setter stores the reference it is given without copying or checking it.
                ' Later changes the caller makes to that object show through here. Assigning
                ' Nothing makes Copy and Equals throw NullReferenceException when they reach this
                ' member.
                myFaxID = value
            End Set
        End Property
        ''' <summary>
        ''' Information (5.2)
        ''' </summary>
        Public Property Information() As CInformation
            Get
                Return myInformation
            End Get
            Set(ByVal value As CInformation)
                myInformation = value
            End Set
        End Property
        ''' <summary>
        ''' Circuit Parameter (5.3)
        ''' </summary>
        Public Property CircuitParameter() As CCircuitParameter
            Get
                Return myCircuitParameter
            End Get
            Set(ByVal value As CCircuitParameter)
                myCircuitParameter = value
            End Set
        End Property
        ''' <summary>
        ''' Send/Receive Mode (5.4)
        ''' </summary>
        Public Property SendReceiveMode() As CSendReceiveMode
            Get
                Return mySendReceiveMode
            End Get
            Set(ByVal value As CSendReceiveMode)
                mySendReceiveMode = value
            End Set
        End Property

        ''' <summary>
        ''' PBX (5.5)
        ''' </summary>
        Public Property Pbx() As CPbx
            Get
                Return myPbx
            End Get
            Set(ByVal value As CPbx)
                myPbx = value
            End Set
        End Property

        ''' <summary>
        ''' Report (5.6)
        ''' </summary>
        Public Property Report() As CFaxPermanentReport
            Get
                Return myReport
            End Get
            Set(ByVal value As CFaxPermanentReport)
                myReport = value
            End Set
        End Property
        ''' <summary>
        ''' Function (5.7)
        ''' </summary>
        Public Property FunctionInfo() As CFaxPermanentFunction
            Get
                ' Function is a Visual Basic keyword, so the property is named FunctionInfo. With
                ' no XmlElement attribute, the XML serializer uses this property name as the
                ' element name.
                Return myFunction
            End Get
            Set(ByVal value As CFaxPermanentFunction)
                myFunction = value
            End Set
        End Property
        ''' <summary>
        ''' Forwarding (5.8)
        ''' </summary>
        Public Property Forwarding() As CForwarding
            Get
                Return myForwarding
            End Get
            Set(ByVal value As CForwarding)
                myForwarding = value
            End Set
        End Property
        ''' <summary>
        ''' Dial In (5.9)
        ''' </summary>
        Public Property DialIn() As CDialIn
            Get
                Return myDialIn
            End Get
            Set(ByVal value As CDialIn)
                myDialIn = value
            End Set
        End Property
        ''' <summary>
        ''' Remote ON (5.10)
        ''' </summary>
        Public Property RemoteOn() As CRemoteOn
            Get
                Return myRemoteOn
            End Get
            Set(ByVal value As CRemoteOn)
                myRemoteOn = value
            End Set
        End Property
        ''' <summary>
        ''' Memory receive (5.11)
        ''' </summary>
        Public Property MemoryReceive() As CMemoryReceive
            Get
                Return myMemoryReceive
            End Get
            Set(ByVal value As CMemoryReceive)
                myMemoryReceive = value
            End Set
        End Property
        ''' <summary>
        ''' Resend (5.12)
        ''' </summary>
        Public Property Resend() As CResend
            Get
                Return myResend
            End Get
            Set(ByVal value As CResend)
                myResend = value
            End Set
        End Property
        ''' <summary>
        ''' Close Receive (5.13)
        ''' </summary>
        Public Property CloseReceive() As CCloseReceive
            Get
                Return myCloseReceive
            End Get
            Set(ByVal value As CCloseReceive)
                myCloseReceive = value
            End Set
        End Property
        ''' <summary>
        ''' MultiLinesSetting (5.14)
        ''' </summary>
        Public Property MultiLinesSetting() As CMultiLinesSetting
            Get
                Return myMultiLinesSetting
            End Get
            Set(ByVal value As CMultiLinesSetting)
                myMultiLinesSetting = value
            End Set
        End Property
        ''' <summary>
        ''' Night Time (5.15)
        ''' </summary>
        Public Property NightTime() As CNightTime
            Get
                Return myNightTime
            End Get
            Set(ByVal value As CNightTime)
                myNightTime = value
            End Set
        End Property

        ''' <summary>
        ''' Structure Function
        ''' </summary>
        ''' <remarks>
        ''' <para>Create Date: 2010/05/06</para>
        ''' </remarks>
        Public Sub New()
            ' Creating every member here gives XmlSerializer the public parameterless constructor
            ' it needs. It also lets Copy and Equals call members of a freshly built object
            ' without a Nothing check.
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
        End Sub
        ''' <summary>
        ''' Copy data
        ''' </summary>
        ''' <returns>return CPermanentFax object </returns>
        ''' <remarks>
        ''' <para>Create Date: 2010/05/06</para>
        ''' </remarks>
        Public Function Copy() As CPermanentFax
            ' The new instance's constructor already creates default members. The With block then
            ' replaces each of them, so those defaults are discarded.
            Dim CopyInfo As New CPermanentFax

            With CopyInfo
                ' Each member's own Copy decides how deep the copy goes. If a member is Nothing on
                ' this object, the call throws before any copy is returned.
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
            End With

            Return CopyInfo
        End Function
        ''' <summary>
        ''' Compare object
        ''' </summary>
        ''' <param name="objInfo">CPermanentFax object</param>
        ''' <returns>True: Equal
        ''' <para> False: Not Equal</para></returns>
        ''' <remarks>
        ''' <para>Create Date: 2010/05/06</para>
        ''' </remarks>
        Public Function Equals(ByVal objInfo As CPermanentFax) As Boolean
            ' Members are compared in declaration order, and the first mismatch returns False
            ' without checking the rest. For example, two objects that differ only in NightTime
            ' pass the fourteen earlier checks and fail on the last one. If objInfo is Nothing,
            ' the first access through the With block throws NullReferenceException instead of
            ' returning False.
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
            End With

            ' Reached only when all fifteen member comparisons succeed.
            Return True
        End Function

    End Class
End Namespace
