' Holds the permanent fax administration settings as sixteen child setting objects, one per
' property, in a shape that XmlSerializer can read and write. Each child is created by its field
' initializer. A fresh instance, or one deserialized from XML that omits some elements, therefore
' has a default object in every slot rather than Nothing. Copy builds a new instance and fills
' each slot with that child's own Copy result. Equals walks the same sixteen slots in the same
' order and delegates to each child's Equals. Both methods call through this instance's slots, so
' none of them may be set to Nothing.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter


Namespace AdminSetting.Permanent


    ''' <summary>
    ''' The XmlType attribute places this type's serialized XML in the given namespace, so changing
    ''' the string changes the XML that stored or exchanged settings must carry.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent")> _
    Public Class CPermanentFax


        ''' <summary>
        ''' The setter stores any reference it is given, including Nothing, with no check. Copy and
        ''' Equals call methods on this value, so it must stay non-Nothing, and the same holds for
        ''' every property below.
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
        ''' XmlSerializer names the element after the property, so this block appears in XML as
        ''' FunctionInfo, not after the field name.
        ''' </summary>
        Public Property FunctionInfo() As CFaxPermanentFunction
            Get
                Return myFunction
            End Get
            Set(ByVal value As CFaxPermanentFunction)
                myFunction = value
            End Set
        End Property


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


        ' ==============================================================================
        ' To copy the object
        ' ==============================================================================
        Public Function Copy() As CPermanentFax

            ' The new instance starts with its own default children, built by its field
            ' initializers; each one is then replaced by a copy of the matching child of this
            ' instance.
            Dim objInfo As New CPermanentFax

            With objInfo
                ' Each child supplies its own copy, so how deep the copy goes is decided inside
                ' that child's Copy; Copy and Copy() are the same call in VB.
                .FaxID = FaxID.Copy

                .Information = Information.Copy

                .CircuitParameter = CircuitParameter.Copy()

                .SendReceiveMode = SendReceiveMode.Copy

                .Pbx = Pbx.Copy()

                .Report = Report.Copy()

                .FunctionInfo = FunctionInfo.Copy()

                .Forwarding = Forwarding.Copy()

                .DialIn = DialIn.Copy()

                .RemoteOn = RemoteOn.Copy()

                .MemoryReceive = MemoryReceive.Copy()

                .Resend = Resend.Copy()

                .CloseReceive = CloseReceive.Copy()

                .MultiLinesSetting = MultiLinesSetting.Copy()

                .NightTime = NightTime.Copy()

                .FaxSender = FaxSender.Copy()

            End With

            ' The returned object is a separate instance, so later assigning a different child to
            ' a property on either object does not affect the other.
            Return objInfo
        End Function


        ' ==============================================================================
        ' To compare data
        ' ==============================================================================
        Public Function Equals(ByVal objInfo As CPermanentFax) As Boolean

            ' objInfo must not be Nothing, because the first member access through the With block
            ' would raise a NullReferenceException.
            With objInfo

                ' Checks run in declaration order and return False at the first child that
                ' differs, so later children are not compared; the order affects only how much
                ' work is done, not the result.
                If Not FaxID.Equals(.FaxID) Then
                    Return False
                End If
                If Not Information.Equals(.Information) Then
                    Return False
                End If
                If Not CircuitParameter.Equals(.CircuitParameter) Then
                    Return False
                End If
                If Not SendReceiveMode.Equals(.SendReceiveMode) Then
                    Return False
                End If
                If Not Pbx.Equals(.Pbx) Then
                    Return False
                End If
                If Not Report.Equals(.Report) Then
                    Return False
                End If
                If Not FunctionInfo.Equals(.FunctionInfo) Then
                    Return False
                End If
                If Not Forwarding.Equals(.Forwarding) Then
                    Return False
                End If
                If Not DialIn.Equals(.DialIn) Then
                    Return False
                End If
                If Not RemoteOn.Equals(.RemoteOn) Then
                    Return False
                End If
                If Not MemoryReceive.Equals(.MemoryReceive) Then
                    Return False
                End If
                If Not Resend.Equals(.Resend) Then
                    Return False
                End If
                If Not CloseReceive.Equals(.CloseReceive) Then
                    Return False
                End If
                If Not MultiLinesSetting.Equals(.MultiLinesSetting) Then
                    Return False
                End If
                If Not NightTime.Equals(.NightTime) Then
                    Return False
                End If
                If Not FaxSender.Equals(.FaxSender) Then
                    Return False
                End If

            End With

            ' Reached only when all sixteen child comparisons returned True.
            Return True

        End Function

    End Class


End Namespace
