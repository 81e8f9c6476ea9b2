' Holds the fax part of a device's permanent admin settings as fifteen sub-objects from the
' Parameter namespace, each behind a read/write property that XmlSerializer can read and write.
' Copy builds a fresh instance and fills every property with the result of the matching
' sub-object's own Copy. Equals walks the same fifteen properties in the same order and stops at
' the first one whose Equals reports a difference. A new member must be added to the field list,
' the properties, Copy and Equals together, or copies and comparisons will leave it out.
Option Explicit On
Option Strict On
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent

    ''' <summary>
    ''' The XmlType attribute puts this type in the given XML namespace when serialized;
    ''' XmlSerializer also relies on the implicit public parameterless constructor this class has.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Permanent")> _
    Public Class CPermanentFax

        ''' <summary>
        ''' Every field starts as a new instance, so a freshly constructed object, including one
        ''' XmlSerializer creates before filling it, holds no Nothing here unless a setter later
        ''' assigns one.
        ''' </summary>
        Private myFaxID As New Parameter.CFaxID()

        Private myInformation As New Parameter.CInformation()

        Private myCircuitParameter As New Parameter.CCircuitParameter()

        Private mySendReceiveMode As New Parameter.CSendReceiveMode()

        Private myPbx As New Parameter.CPbx()

        Private myReport As New Parameter.CFaxPermanentReport()

        Private myFunction As New Parameter.CFaxPermanentFunction()

        Private myForwarding As New Parameter.CForwarding()

        Private myDialIn As New Parameter.CDialIn()

        Private myRemoteOn As New Parameter.CRemoteOn()

        Private myMemoryReceive As New Parameter.CMemoryReceive()

        Private myResend As New Parameter.CResend()

        Private myCloseReceive As New Parameter.CCloseReceive()

        Private myMultiLinesSetting As New Parameter.CMultiLinesSetting()

        Private myNightTime As New Parameter.CNightTime()

        ''' <summary>
        ''' Getters return the stored reference rather than a copy, so a caller that changes the
        ''' returned object changes this one too; the setter replaces the reference without any
        ''' check.
        ''' </summary>
        Public Property FaxID() As Parameter.CFaxID
            Get
                Return myFaxID
            End Get
            Set(ByVal value As Parameter.CFaxID)
                myFaxID = value
            End Set
        End Property

        Public Property Information() As Parameter.CInformation
            Get
                Return myInformation
            End Get
            Set(ByVal value As Parameter.CInformation)
                myInformation = value
            End Set
        End Property

        Public Property CircuitParameter() As Parameter.CCircuitParameter
            Get
                Return myCircuitParameter
            End Get
            Set(ByVal value As Parameter.CCircuitParameter)
                myCircuitParameter = value
            End Set
        End Property

        Public Property SendReceiveMode() As Parameter.CSendReceiveMode
            Get
                Return mySendReceiveMode
            End Get
            Set(ByVal value As Parameter.CSendReceiveMode)
                mySendReceiveMode = value
            End Set
        End Property

        Public Property Pbx() As Parameter.CPbx
            Get
                Return myPbx
            End Get
            Set(ByVal value As Parameter.CPbx)
                myPbx = value
            End Set
        End Property

        Public Property Report() As Parameter.CFaxPermanentReport
            Get
                Return myReport
            End Get
            Set(ByVal value As Parameter.CFaxPermanentReport)
                myReport = value
            End Set
        End Property

        ''' <summary>
        ''' With no XmlElement attribute, XmlSerializer names this element after the property,
        ''' FunctionInfo, not after the field myFunction.
        ''' </summary>
        Public Property FunctionInfo() As Parameter.CFaxPermanentFunction
            Get
                Return myFunction
            End Get
            Set(ByVal value As Parameter.CFaxPermanentFunction)
                myFunction = value
            End Set
        End Property

        Public Property Forwarding() As Parameter.CForwarding
            Get
                Return myForwarding
            End Get
            Set(ByVal value As Parameter.CForwarding)
                myForwarding = value
            End Set
        End Property

        Public Property DialIn() As Parameter.CDialIn
            Get
                Return myDialIn
            End Get
            Set(ByVal value As Parameter.CDialIn)
                myDialIn = value
            End Set
        End Property

        Public Property RemoteOn() As Parameter.CRemoteOn
            Get
                Return myRemoteOn
            End Get
            Set(ByVal value As Parameter.CRemoteOn)
                myRemoteOn = value
            End Set
        End Property

        Public Property MemoryReceive() As Parameter.CMemoryReceive
            Get
                Return myMemoryReceive
            End Get
            Set(ByVal value As Parameter.CMemoryReceive)
                myMemoryReceive = value
            End Set
        End Property

        Public Property Resend() As Parameter.CResend
            Get
                Return myResend
            End Get
            Set(ByVal value As Parameter.CResend)
                myResend = value
            End Set
        End Property

        Public Property CloseReceive() As Parameter.CCloseReceive
            Get
                Return myCloseReceive
            End Get
            Set(ByVal value As Parameter.CCloseReceive)
                myCloseReceive = value
            End Set
        End Property

        Public Property MultiLinesSetting() As Parameter.CMultiLinesSetting
            Get
                Return myMultiLinesSetting
            End Get
            Set(ByVal value As Parameter.CMultiLinesSetting)
                myMultiLinesSetting = value
            End Set
        End Property

        Public Property NightTime() As Parameter.CNightTime
            Get
                Return myNightTime
            End Get
            Set(ByVal value As Parameter.CNightTime)
                myNightTime = value
            End Set
        End Property

        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        '機能：オブジェクトのコピー
        '引数:
        '   内容
        '   入力：なし
        '   出力：オブジェクト
        '補足:
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        Public Function Copy() As CPermanentFax
            ' The new instance's field initializers already create default sub-objects; each one
            ' is replaced below, so none of those defaults reach the returned object.
            Dim objInfo As New CPermanentFax()
            With objInfo
                ' Each line calls the sub-object's own Copy; if a property on Me has been set to
                ' Nothing, that call throws NullReferenceException and the method returns nothing
                ' at all.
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

            End With
            Return objInfo
        End Function

        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        '機能：オブジェクトの比較
        '引数:
        '   内容
        '   objInfo  比較先のオブジェクト
        '   入力：
        '   出力：True / False
        '補足:
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        Public Overloads Function Equals(ByVal objInfo As CPermanentFax) As Boolean
            ' objInfo must not be Nothing, because the first member access through the With block
            ' dereferences it and throws NullReferenceException. This overload is chosen only when
            ' the argument is typed as CPermanentFax; a call made through an Object reference goes
            ' to Object.Equals instead.
            With objInfo
                ' Properties are compared one at a time in declaration order, each by its own
                ' Equals, and the first mismatch returns False without checking the rest; for
                ' example, if FaxID and NightTime both differ, only FaxID's comparison runs.
                If Not Me.FaxID.Equals(.FaxID) Then
                    Return False
                End If

                If Not Me.Information.Equals(.Information) Then
                    Return False
                End If

                If Not Me.CircuitParameter.Equals(.CircuitParameter) Then
                    Return False
                End If

                If Not Me.SendReceiveMode.Equals(.SendReceiveMode) Then
                    Return False
                End If

                If Not Me.Pbx.Equals(.Pbx) Then
                    Return False
                End If

                If Not Me.Report.Equals(.Report) Then
                    Return False
                End If

                If Not Me.FunctionInfo.Equals(.FunctionInfo) Then
                    Return False
                End If

                If Not Me.Forwarding.Equals(.Forwarding) Then
                    Return False
                End If

                If Not Me.DialIn.Equals(.DialIn) Then
                    Return False
                End If

                If Not Me.RemoteOn.Equals(.RemoteOn) Then
                    Return False
                End If

                If Not Me.MemoryReceive.Equals(.MemoryReceive) Then
                    Return False
                End If

                If Not Me.Resend.Equals(.Resend) Then
                    Return False
                End If

                If Not Me.CloseReceive.Equals(.CloseReceive) Then
                    Return False
                End If

                If Not Me.MultiLinesSetting.Equals(.MultiLinesSetting) Then
                    Return False
                End If

                If Not Me.NightTime.Equals(.NightTime) Then
                    Return False
                End If

            End With

            ' Reached only after all fifteen sub-object comparisons have passed.
            Return True
        End Function
    End Class
End Namespace
