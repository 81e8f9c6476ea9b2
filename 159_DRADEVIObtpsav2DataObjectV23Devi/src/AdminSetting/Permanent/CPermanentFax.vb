' Groups the permanent fax admin settings into one XML-serializable object made only of child
' objects from the Parameter namespace, fifteen in all, each created by its field initializer.
' Copy fills a new instance by calling each child's own Copy. Equals compares the children one by
' one through their Equals methods and stops at the first mismatch. Both methods walk the same
' list in the same order, so a new property must be added to each of them, or copies will lose it
' and comparisons will ignore it.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent

    ''' <summary>
    ''' Every class in this folder uses the same XML namespace string, so their serialized types are
    ''' qualified the same way.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent")> _
    Public Class CPermanentFax
        ''' <summary>
        ''' Copy and Equals use each child field with no null check, so setting any of these
        ''' properties to Nothing makes those calls throw NullReferenceException.
        ''' </summary>
        Private myFaxID As New Parameter.CFaxID
        Public Property FaxID() As Parameter.CFaxID
            Get
                Return (myFaxID)
            End Get
            Set(ByVal Value As Parameter.CFaxID)
                myFaxID = Value
            End Set
        End Property

        Private myInformation As New Parameter.CInformation
        Public Property Information() As Parameter.CInformation
            Get
                Return (myInformation)
            End Get
            Set(ByVal Value As Parameter.CInformation)
                myInformation = Value
            End Set
        End Property

        Private myCircuitParameter As New Parameter.CCircuitParameter
        Public Property CircuitParameter() As Parameter.CCircuitParameter
            Get
                Return (myCircuitParameter)
            End Get
            Set(ByVal Value As Parameter.CCircuitParameter)
                myCircuitParameter = Value
            End Set
        End Property

        Private mySendReceiveMode As New Parameter.CSendReceiveMode
        Public Property SendReceiveMode() As Parameter.CSendReceiveMode
            Get
                Return (mySendReceiveMode)
            End Get
            Set(ByVal Value As Parameter.CSendReceiveMode)
                mySendReceiveMode = Value
            End Set
        End Property

        Private myPbx As New Parameter.CPbx
        Public Property Pbx() As Parameter.CPbx
            Get
                Return (myPbx)
            End Get
            Set(ByVal Value As Parameter.CPbx)
                myPbx = Value
            End Set
        End Property

        ''' <summary>
        ''' This is the fax-specific report type; CPermanentIfax holds a separate report type of its
        ''' own.
        ''' </summary>
        Private myReport As New Parameter.CFaxPermanentReport
        Public Property Report() As Parameter.CFaxPermanentReport
            Get
                Return (myReport)
            End Get
            Set(ByVal Value As Parameter.CFaxPermanentReport)
                myReport = Value
            End Set
        End Property


        ''' <summary>
        ''' The field is named myFunction but exposed as FunctionInfo; XmlSerializer uses the
        ''' property name, so the XML element is FunctionInfo.
        ''' </summary>
        Private myFunction As New Parameter.CFaxPermanentFunction
        Public Property FunctionInfo() As Parameter.CFaxPermanentFunction
            Get
                Return (myFunction)
            End Get
            Set(ByVal Value As Parameter.CFaxPermanentFunction)
                myFunction = Value
            End Set
        End Property

        Private myForwarding As New Parameter.CForwarding
        Public Property Forwarding() As Parameter.CForwarding
            Get
                Return (myForwarding)
            End Get
            Set(ByVal Value As Parameter.CForwarding)
                myForwarding = Value
            End Set
        End Property

        Private myDialIn As New Parameter.CDialIn
        Public Property DialIn() As Parameter.CDialIn
            Get
                Return (myDialIn)
            End Get
            Set(ByVal Value As Parameter.CDialIn)
                myDialIn = Value
            End Set
        End Property

        Private myRemoteOn As New Parameter.CRemoteOn
        Public Property RemoteOn() As Parameter.CRemoteOn
            Get
                Return (myRemoteOn)
            End Get
            Set(ByVal Value As Parameter.CRemoteOn)
                myRemoteOn = Value
            End Set
        End Property

        Private myMemoryReceive As New Parameter.CMemoryReceive
        Public Property MemoryReceive() As Parameter.CMemoryReceive
            Get
                Return (myMemoryReceive)
            End Get
            Set(ByVal Value As Parameter.CMemoryReceive)
                myMemoryReceive = Value
            End Set
        End Property

        Private myResend As New Parameter.CResend
        Public Property Resend() As Parameter.CResend
            Get
                Return (myResend)
            End Get
            Set(ByVal Value As Parameter.CResend)
                myResend = Value
            End Set
        End Property

        Private myCloseReceive As New Parameter.CCloseReceive
        Public Property CloseReceive() As Parameter.CCloseReceive
            Get
                Return (myCloseReceive)
            End Get
            Set(ByVal Value As Parameter.CCloseReceive)
                myCloseReceive = Value
            End Set
        End Property

        Private myMultiLinesSetting As New Parameter.CMultiLinesSetting
        Public Property MultiLinesSetting() As Parameter.CMultiLinesSetting
            Get
                Return (myMultiLinesSetting)
            End Get
            Set(ByVal Value As Parameter.CMultiLinesSetting)
                myMultiLinesSetting = Value
            End Set
        End Property

        Private myNightTime As New Parameter.CNightTime
        Public Property NightTime() As Parameter.CNightTime
            Get
                Return (myNightTime)
            End Get
            Set(ByVal Value As Parameter.CNightTime)
                myNightTime = Value
            End Set
        End Property

        ''' <summary>
        ''' The copy is built through the public setters. How deep each child copy goes is decided
        ''' by that child's own Copy method.
        ''' </summary>
        Public Function Copy() As CPermanentFax

          ' Creating the instance also creates fifteen default children, and each is replaced by a
          ' copy below.
          Dim objInfo As New CPermanentFax
            With objInfo
                .FaxID = FaxID.Copy()
                .Information = Information.Copy()
                .CircuitParameter = CircuitParameter.Copy()
                .SendReceiveMode = SendReceiveMode.Copy()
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
            End With
            ' Assigning to the function name returns the new instance.
            Copy = objInfo

        End Function

        ''' <summary>
        ''' Typed overload, not an override of Object.Equals(Object), so only calls with a
        ''' CPermanentFax-typed argument reach it.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPermanentFax) As Boolean

            ' Children are compared in declaration order and the first one whose Equals returns
            ' False ends the method; an objInfo of Nothing throws NullReferenceException on the
            ' first access.
            With objInfo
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
            End With

            ' All fifteen children matched.
            Return True
        End Function
    End Class
End Namespace
