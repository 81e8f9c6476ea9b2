' Groups sixteen fax parameter objects, such as ID, circuit, modes, reports, forwarding, receive
' options and sender, under one class, which the XmlSerializer attributes map to a type named Fax.
' Each member is a read/write property over a field created at construction, so a new instance is
' fully populated. Copy creates a new CPermanentFax and replaces every member with that member's
' own Copy. Equals checks the same sixteen members in the same order and returns at the first
' difference. Any new member has to be added to both methods, or it will be neither copied nor
' compared.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent
    '''----------------------------------------------------------------------------
    ''' <summary>
    '''     ＦＡＸユーザーメモリ設定クラス </summary>
    ''' <remarks></remarks>
    '''----------------------------------------------------------------------------
    <XmlType(TypeName:="Fax")> _
    Public Class CPermanentFax

#Region "  Class                       "
        ''' <summary>
        ''' Every field in this class is initialized with New, which is what lets Copy and Equals
        ''' dereference each member without a Nothing check.
        ''' </summary>
        Private myFaxID As Parameter.CFaxID = New Parameter.CFaxID
        ''' <summary>ファクスＩＤ </summary>
        Public Property FaxID() As Parameter.CFaxID
            Get
                Return myFaxID
            End Get
            Set(ByVal Value As Parameter.CFaxID)
                ' Like every setter here, this one stores the value unchecked, Nothing included; a
                ' Nothing left in place later surfaces as an exception in Copy or Equals.
                myFaxID = Value
            End Set
        End Property
        Private myInformation As Parameter.CInformation = New Parameter.CInformation
        ''' <summary>インフォメーション </summary>
        Public Property Information() As Parameter.CInformation
            Get
                Return myInformation
            End Get
            Set(ByVal Value As Parameter.CInformation)
                myInformation = Value
            End Set
        End Property
        Private myCircuitParameter As Parameter.CCircuitParameter = New Parameter.CCircuitParameter
        ''' <summary>回路パラメータ </summary>
        Public Property CircuitParameter() As Parameter.CCircuitParameter
            Get
                Return myCircuitParameter
            End Get
            Set(ByVal Value As Parameter.CCircuitParameter)
                myCircuitParameter = Value
            End Set
        End Property
        Private mySendReceiveMode As Parameter.CSendReceiveMode = New Parameter.CSendReceiveMode
        ''' <summary>送信モード </summary>
        Public Property SendReceiveMode() As Parameter.CSendReceiveMode
            Get
                Return mySendReceiveMode
            End Get
            Set(ByVal Value As Parameter.CSendReceiveMode)
                mySendReceiveMode = Value
            End Set
        End Property
        Private myPbx As Parameter.CPbx = New Parameter.CPbx
        ''' <summary>PBX </summary>
        Public Property Pbx() As Parameter.CPbx
            Get
                Return myPbx
            End Get
            Set(ByVal Value As Parameter.CPbx)
                myPbx = Value
            End Set
        End Property
        ''' <summary>
        ''' This uses the fax-specific report type; CPermanentIfax holds a different report type, so
        ''' the two Report members are not interchangeable.
        ''' </summary>
        Private myReport As Parameter.CFaxPermanentReport = New Parameter.CFaxPermanentReport
        ''' <summary>レポート </summary>
        Public Property Report() As Parameter.CFaxPermanentReport
            Get
                Return myReport
            End Get
            Set(ByVal Value As Parameter.CFaxPermanentReport)
                myReport = Value
            End Set
        End Property
        ''' <summary>
        ''' Serialized as the XML element Function through the XmlElement attribute on FunctionInfo,
        ''' so the property name does not appear in the XML. Renaming the property leaves the stored
        ''' format unchanged, but changing ElementName breaks reading of existing data.
        ''' </summary>
        Private myFunction As Parameter.CFaxPermanentFunction = New Parameter.CFaxPermanentFunction
        ''' <summary>機能 </summary>
        <XmlElement(ElementName:="Function")> _
        Public Property FunctionInfo() As Parameter.CFaxPermanentFunction
            Get
                Return myFunction
            End Get
            Set(ByVal Value As Parameter.CFaxPermanentFunction)
                myFunction = Value
            End Set
        End Property
        Private myForwarding As Parameter.CForwarding = New Parameter.CForwarding
        ''' <summary>フォワーディング </summary>
        Public Property Forwarding() As Parameter.CForwarding
            Get
                Return myForwarding
            End Get
            Set(ByVal Value As Parameter.CForwarding)
                myForwarding = Value
            End Set
        End Property
        Private myDialIn As Parameter.CDialIn = New Parameter.CDialIn
        ''' <summary>ダイアルイン </summary>
        Public Property DialIn() As Parameter.CDialIn
            Get
                Return myDialIn
            End Get
            Set(ByVal Value As Parameter.CDialIn)
                myDialIn = Value
            End Set
        End Property
        Private myRemoteOn As Parameter.CRemoteOn = New Parameter.CRemoteOn
        ''' <summary>リモート受信 </summary>
        Public Property RemoteOn() As Parameter.CRemoteOn
            Get
                Return myRemoteOn
            End Get
            Set(ByVal Value As Parameter.CRemoteOn)
                myRemoteOn = Value
            End Set
        End Property
        Private myMemoryReceive As Parameter.CMemoryReceive = New Parameter.CMemoryReceive
        ''' <summary>メモリ受信 </summary>
        Public Property MemoryReceive() As Parameter.CMemoryReceive
            Get
                Return myMemoryReceive
            End Get
            Set(ByVal Value As Parameter.CMemoryReceive)
                myMemoryReceive = Value
            End Set
        End Property
        Private myResend As Parameter.CResend = New Parameter.CResend
        ''' <summary>再送 </summary>
        Public Property Resend() As Parameter.CResend
            Get
                Return myResend
            End Get
            Set(ByVal Value As Parameter.CResend)
                myResend = Value
            End Set
        End Property
        Private myCloseReceive As Parameter.CCloseReceive = New Parameter.CCloseReceive
        ''' <summary>クロース受信 </summary>
        Public Property CloseReceive() As Parameter.CCloseReceive
            Get
                Return myCloseReceive
            End Get
            Set(ByVal Value As Parameter.CCloseReceive)
                myCloseReceive = Value
            End Set
        End Property
        Private myMultiLinesSetting As Parameter.CMultiLinesSetting = New Parameter.CMultiLinesSetting
        ''' <summary>複数回線設定 </summary>
        Public Property MultiLinesSetting() As Parameter.CMultiLinesSetting
            Get
                Return myMultiLinesSetting
            End Get
            Set(ByVal Value As Parameter.CMultiLinesSetting)
                myMultiLinesSetting = Value
            End Set
        End Property
        Private myNightTime As Parameter.CNightTime = New Parameter.CNightTime
        ''' <summary>夜間受信モード </summary>
        Public Property NightTime() As Parameter.CNightTime
            Get
                Return myNightTime
            End Get
            Set(ByVal Value As Parameter.CNightTime)
                myNightTime = Value
            End Set
        End Property
        Private myFaxSender As Parameter.CFaxSender = New Parameter.CFaxSender
        ''' <summary>送信者 </summary>
        Public Property FaxSender() As Parameter.CFaxSender
            Get
                Return myFaxSender
            End Get
            Set(ByVal Value As Parameter.CFaxSender)
                myFaxSender = Value
            End Set
        End Property
        ''' <summary> デフォルトコンストラクタ</summary>
        Public Sub New()
            'NONE
        End Sub

#End Region

#Region "  Commandクラス常駐メソッド                      "

        ''' <summary>
        ''' Builds a new instance and overwrites each of its default members with the result of the
        ''' matching member's Copy, in declaration order. Any Nothing member in this instance throws
        ''' here, since Copy is called on it.
        ''' </summary>
        Public Function Copy() As CPermanentFax

            ' The constructor-made defaults of this new instance are all discarded by the
            ' assignments that follow.
            Dim objCopy As New CPermanentFax
            With objCopy
                .FaxID = Me.FaxID.Copy
                .Information = Me.Information.Copy
                .CircuitParameter = Me.CircuitParameter.Copy
                .SendReceiveMode = Me.SendReceiveMode.Copy
                .Pbx = Me.Pbx.Copy
                .Report = Me.Report.Copy
                ' FunctionInfo is copied under its property name; the XML name Function plays no
                ' part in copying.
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
            End With

            Return objCopy

        End Function

        ''' <summary>
        ''' Returns False at the first member whose Equals fails and True only when all sixteen
        ''' agree. After a mismatch the later members are not evaluated, so their Equals code does
        ''' not run. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CPermanentFax) As Boolean

            With objInfo
                ' Each comparison delegates to the nested type's Equals, so equality here is
                ' exactly as strict as those types make it.
                If Me.FaxID.Equals(.FaxID) = False Then
                    Return False
                End If
                If Me.Information.Equals(.Information) = False Then
                    Return False
                End If
                If Me.CircuitParameter.Equals(.CircuitParameter) = False Then
                    Return False
                End If
                If Me.SendReceiveMode.Equals(.SendReceiveMode) = False Then
                    Return False
                End If
                If Me.Pbx.Equals(.Pbx) = False Then
                    Return False
                End If
                If Me.Report.Equals(.Report) = False Then
                    Return False
                End If
                If Me.FunctionInfo.Equals(.FunctionInfo) = False Then
                    Return False
                End If
                If Me.Forwarding.Equals(.Forwarding) = False Then
                    Return False
                End If
                If Me.DialIn.Equals(.DialIn) = False Then
                    Return False
                End If
                If Me.RemoteOn.Equals(.RemoteOn) = False Then
                    Return False
                End If
                If Me.MemoryReceive.Equals(.MemoryReceive) = False Then
                    Return False
                End If
                If Me.Resend.Equals(.Resend) = False Then
                    Return False
                End If
                If Me.CloseReceive.Equals(.CloseReceive) = False Then
                    Return False
                End If
                If Me.MultiLinesSetting.Equals(.MultiLinesSetting) = False Then
                    Return False
                End If
                If Me.NightTime.Equals(.NightTime) = False Then
                    Return False
                End If
                If Me.FaxSender.Equals(.FaxSender) = False Then
                    Return False
                End If

            End With

            ' Reached only when every comparison above has passed.
            Return True

        End Function

#End Region

    End Class
End Namespace
