' Groups the fax settings into sixteen sub-objects under one XML-serializable type, each reachable
' through its own read/write property. Every field starts as a new default instance, so Copy and
' Equals can call into each member straight away. Copy builds a fresh instance and overwrites each
' member with the result of that member's own Copy. Equals checks the members one after another in
' declaration order and stops at the first mismatch. A member added to the field list has to be
' added to both Copy and Equals, or the copy keeps its default and the comparison ignores it.
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
	''' <summary>
	''' 非転送属性：ファクス設定
	''' </summary>
	''' <remarks></remarks>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent")> _
    Public Class CPermanentFax

#Region "Declarations"
        ''' <summary>
        ''' Each field is created up front so a freshly constructed object has no Nothing members; a
        ''' setter that stores Nothing makes later Copy or Equals calls fail on that member.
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
#End Region 'Declarations

#Region "Properties"
        ''' <summary>
        ''' ファクスID
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
		Public Property FaxID() As CFaxID
			Get
				' Returns the stored member itself, so XmlSerializer reads and fills the same
				' object the rest of the class uses.
				Return myFaxID
			End Get
			Set(ByVal Value As CFaxID)
				' Replaces the member outright; Copy and Equals then work on whatever was stored
				' here.
				myFaxID = Value
			End Set
        End Property

        ''' <summary>
        ''' インフォメーション
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
		Public Property Information() As CInformation
			Get
                Return myInformation
			End Get
			Set(ByVal Value As CInformation)
				myInformation = Value
			End Set
        End Property

        ''' <summary>
        ''' 回線パラメータ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
		Public Property CircuitParameter() As CCircuitParameter
			Get
				Return myCircuitParameter
			End Get
			Set(ByVal Value As CCircuitParameter)
				myCircuitParameter = Value
			End Set
        End Property

        ''' <summary>
        ''' 送受信モード
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
		Public Property SendReceiveMode() As CSendReceiveMode
			Get
				Return mySendReceiveMode
			End Get
			Set(ByVal Value As CSendReceiveMode)
				mySendReceiveMode = Value
			End Set
        End Property

        ''' <summary>
        ''' 内線/PBX設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
		Public Property Pbx() As CPbx
			Get
				Return myPbx
			End Get
			Set(ByVal Value As CPbx)
				myPbx = Value
			End Set
        End Property

        ''' <summary>
        ''' レポート（ファクス）
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
		Public Property Report() As CFaxPermanentReport
			Get
				Return myReport
			End Get
			Set(ByVal Value As CFaxPermanentReport)
				myReport = Value
			End Set
        End Property

        ''' <summary>
        ''' 機能（ファクス）
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
		Public Property FunctionInfo() As CFaxPermanentFunction
			Get
				' The property is named FunctionInfo while the field is myFunction; XmlSerializer
				' names the serialized element after the property, so renaming the property
				' changes the XML.
				Return myFunction
			End Get
			Set(ByVal Value As CFaxPermanentFunction)
				myFunction = Value
			End Set
        End Property

        ''' <summary>
        ''' 転送
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
		Public Property Forwarding() As CForwarding
			Get
				Return myForwarding
			End Get
			Set(ByVal Value As CForwarding)
				myForwarding = Value
			End Set
        End Property

        ''' <summary>
        ''' ダイアルイン
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
		Public Property DialIn() As CDialIn
			Get
				Return myDialIn
			End Get
			Set(ByVal Value As CDialIn)
				myDialIn = Value
			End Set
        End Property

        ''' <summary>
        ''' リモートON
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
		Public Property RemoteOn() As CRemoteOn
			Get
				Return myRemoteOn
			End Get
			Set(ByVal Value As CRemoteOn)
				myRemoteOn = Value
			End Set
        End Property

        ''' <summary>
        ''' メモリ受信
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
		Public Property MemoryReceive() As CMemoryReceive
			Get
				Return myMemoryReceive
			End Get
			Set(ByVal Value As CMemoryReceive)
				myMemoryReceive = Value
			End Set
        End Property
        ''' <summary>
        ''' 再送
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
		Public Property Resend() As CResend
			Get
				Return myResend
			End Get
			Set(ByVal Value As CResend)
				myResend = Value
			End Set
        End Property

        ''' <summary>
        ''' クローズ受信
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
		Public Property CloseReceive() As CCloseReceive
			Get
				Return myCloseReceive
			End Get
			Set(ByVal Value As CCloseReceive)
				myCloseReceive = Value
			End Set
        End Property

        ''' <summary>
        ''' 並列通信
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
		Public Property MultiLinesSetting() As CMultiLinesSetting
			Get
				Return myMultiLinesSetting
			End Get
			Set(ByVal Value As CMultiLinesSetting)
				myMultiLinesSetting = Value
			End Set
        End Property

        ''' <summary>
        ''' 夜間通信
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
		Public Property NightTime() As CNightTime
			Get
				Return myNightTime
			End Get
			Set(ByVal Value As CNightTime)
				myNightTime = Value
			End Set
        End Property

        ''' <summary>
        ''' 送信元のMSN番号
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
		Public Property FaxSender() As CFaxSender
			Get
                ' Last of the sixteen members, and also the last one copied in Copy and the last
                ' one compared in Equals.
                Return myFaxSender
			End Get
			Set(ByVal Value As CFaxSender)
				myFaxSender = Value
			End Set
		End Property
#End Region 'Properties

#Region "Method"
        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPermanentFax
            ' The new instance starts with its own default members, and each of them is
            ' overwritten below, so none of its defaults survives into the result.
            Dim objInfo As New CPermanentFax

            With objInfo
                ' Each assignment is independent of the others, so their order does not matter.
                ' Every member of Me must be non-Nothing here, because its Copy is called
                ' directly.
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
                ' This is the sixteenth assignment. A property declared above without a matching
                ' line here would leave the copy holding a fresh default instead of this object's
                ' value.
                .FaxSender = FaxSender.Copy
            End With

            ' The caller gets a new top-level object that shares no member reference with Me,
            ' unless a member's own Copy returns Me.
            Return objInfo
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CPermanentFax) As Boolean
            ' Declared Overloads, so it runs only when the argument is typed as CPermanentFax. A
            ' call made through Object still uses the inherited Object.Equals. objInfo must not be
            ' Nothing, because .FaxID and the other members are read without a check.
            With objInfo
                ' Members are compared in declaration order and the first mismatch returns False
                ' at once. For example, if FaxID, Information, CircuitParameter and
                ' SendReceiveMode match but Pbx differs, Report through FaxSender are never
                ' compared.
                If Me.FaxID.Equals(.FaxID) = False Then
                    Return False
                ElseIf Me.Information.Equals(.Information) = False Then
                    Return False
                ElseIf Me.CircuitParameter.Equals(.CircuitParameter) = False Then
                    Return False
                ElseIf Me.SendReceiveMode.Equals(.SendReceiveMode) = False Then
                    Return False
                ElseIf Me.Pbx.Equals(.Pbx) = False Then
                    Return False
                ElseIf Me.Report.Equals(.Report) = False Then
                    Return False
                ElseIf Me.FunctionInfo.Equals(.FunctionInfo) = False Then
                    Return False
                ElseIf Me.Forwarding.Equals(.Forwarding) = False Then
                    Return False
                ElseIf Me.DialIn.Equals(.DialIn) = False Then
                    Return False
                ElseIf Me.RemoteOn.Equals(.RemoteOn) = False Then
                    Return False
                ElseIf Me.MemoryReceive.Equals(.MemoryReceive) = False Then
                    Return False
                ElseIf Me.Resend.Equals(.Resend) = False Then
                    Return False
                ElseIf Me.CloseReceive.Equals(.CloseReceive) = False Then
                    Return False
                ElseIf Me.MultiLinesSetting.Equals(.MultiLinesSetting) = False Then
                    Return False
                ElseIf Me.NightTime.Equals(.NightTime) = False Then
                    Return False
                ElseIf Me.FaxSender.Equals(.FaxSender) = False Then
                    ' FaxSender is reached only after the other fifteen members have all compared
                    ' equal.
                    Return False
                Else
                    ' Equality therefore means all sixteen member comparisons returned True.
                    Return True
                End If
            End With
        End Function
#End Region 'Methods
    End Class
End Namespace
