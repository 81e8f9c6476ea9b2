' Holds the permanent fax section of the admin settings as an XML-serializable object tree. Most
' members are nested Parameter objects created with defaults on construction, and four are plain
' strings. Copy builds a new instance from each member's own Copy or value, and Equals walks the
' same members in the same order, stopping at the first one that differs. Three of the strings
' hold "On" or "Off", and Boolean wrapper properties marked XmlIgnore read and write them, so only
' the string form reaches the XML. A new member must be added to both Copy and Equals, or copies
' and comparisons will skip it.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent

    ''' <summary>
    ''' Permanent/Faxクラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType("Fax")>
    Public Class CPermanentFax
        ''' <summary>
        ''' FaxID
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FaxID As Parameter.CFaxID = New Parameter.CFaxID

        ''' <summary>
        ''' Information
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Information As Parameter.CInformation = New Parameter.CInformation

        ''' <summary>
        ''' CircuitParameter
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CircuitParameter As Parameter.CCircuitParameter = New Parameter.CCircuitParameter

        ''' <summary>
        ''' SendReceiveMode
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SendReceiveMode As Parameter.CSendReceiveMode = New Parameter.CSendReceiveMode

        ''' <summary>
        ''' PBX
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Pbx As Parameter.CPbx = New Parameter.CPbx

        ''' <summary>
        ''' Report(Permanent/Faxクラス)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Report As Parameter.CFaxPermanentReport = New Parameter.CFaxPermanentReport

        ''' <summary>
        ''' Function(Permannt/Faxクラス)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlElement(ElementName:="Function")>
        Public Property [FunctionInfo] As Parameter.CFaxPermanentFunction = New Parameter.CFaxPermanentFunction

        ''' <summary>
        ''' Fowarding
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Forwarding As Parameter.CForwarding = New Parameter.CForwarding

        ''' <summary>
        ''' DialIN
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DialIn As Parameter.CDialIn = New Parameter.CDialIn

        ''' <summary>
        ''' RemoteOn
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property RemoteOn As Parameter.CRemoteOn = New Parameter.CRemoteOn

        ''' <summary>
        ''' MemoryReceive
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MemoryReceive As Parameter.CMemoryReceive = New Parameter.CMemoryReceive

        ''' <summary>
        ''' Resend
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Resend As Parameter.CResend = New Parameter.CResend

        ''' <summary>
        ''' CloseReceive
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CloseReceive As Parameter.CCloseReceive = New Parameter.CCloseReceive

        ''' <summary>
        ''' MultiLinesSetting
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MultiLinesSetting As Parameter.CMultiLinesSetting = New Parameter.CMultiLinesSetting

        ''' <summary>
        ''' NightTime
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property NightTime As Parameter.CNightTime = New Parameter.CNightTime

        ''' <summary>
        ''' FaxSender
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FaxSender As Parameter.CFaxSender = New Parameter.CFaxSender

        ''' <summary>
        ''' PCFaxSendSetting
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PCFaxSendSetting As Parameter.CPCFaxSendSetting = New Parameter.CPCFaxSendSetting

        ''' <summary>
        ''' FaxSendCircuitSetting
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FaxSendCircuitSetting As String = COMMON_OFF

        ''' <summary>
        ''' PCFaxSetting
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PCFaxSetting As Parameter.CPCFaxSetting = New Parameter.CPCFaxSetting

        ''' <summary>
        ''' ReceiveInfoApportion
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property ReceiveInfoApportion As String = COMMON_OFF

        ''' <summary>
        ''' SenderInfoApportion
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SenderInfoApportion As String = COMMON_OFF

        ''' <summary>
        ''' Forwarding2
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Forwarding2 As Parameter.CForwarding = New Parameter.CForwarding

        ''' <summary>
        ''' PCFaxSetting2
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PCFaxSetting2 As Parameter.CPCFaxSetting = New Parameter.CPCFaxSetting

        ''' <summary>
        ''' FaxImageQualitySetting
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FaxImageQualitySetting As Parameter.CFaxImageQualitySetting = New Parameter.CFaxImageQualitySetting


        ''' <summary>
        ''' The two string values stored in FaxSendCircuitSetting, ReceiveInfoApportion and
        ''' SenderInfoApportion. The property initializers above can use COMMON_OFF because
        ''' constants do not depend on declaration order. They are compared with String.Equals,
        ''' which is ordinal and case-sensitive, so "on" is not taken as "On".
        ''' </summary>
        Private Const COMMON_ON As String = "On"
        Private Const COMMON_OFF As String = "Off"

        'デフォルトコンストラクタ
        Public Sub New()

        End Sub


        ''' <summary>
        '''  CPermanentFaxのコピー
        ''' </summary>
        ''' <returns>CPermanentFaxのインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPermanentFax

            ' Starts from a default-constructed instance, so every member already holds an object
            ' before it is overwritten below. Each object member of Me must not be Nothing, since
            ' Copy is called on it.
            Dim dstObj As New CPermanentFax

            ' Nested parameter objects come from their own Copy methods; how deep that copy goes
            ' is decided in each Parameter class.
            dstObj.FaxID = Me.FaxID.Copy
            dstObj.Information = Me.Information.Copy
            dstObj.CircuitParameter = Me.CircuitParameter.Copy
            dstObj.SendReceiveMode = Me.SendReceiveMode.Copy
            dstObj.Pbx = Me.Pbx.Copy
            dstObj.Report = Me.Report.Copy
            dstObj.FunctionInfo = Me.FunctionInfo.Copy
            dstObj.Forwarding = Me.Forwarding.Copy
            dstObj.DialIn = Me.DialIn.Copy
            dstObj.RemoteOn = Me.RemoteOn.Copy
            dstObj.MemoryReceive = Me.MemoryReceive.Copy
            dstObj.Resend = Me.Resend.Copy
            dstObj.CloseReceive = Me.CloseReceive.Copy
            dstObj.MultiLinesSetting = Me.MultiLinesSetting.Copy
            dstObj.NightTime = Me.NightTime.Copy
            dstObj.FaxSender = Me.FaxSender.Copy
            dstObj.PCFaxSendSetting = Me.PCFaxSendSetting.Copy
            ' String members are assigned directly; .NET strings are immutable, so sharing the
            ' reference keeps the two instances independent for these members.
            dstObj.FaxSendCircuitSetting = Me.FaxSendCircuitSetting
            dstObj.PCFaxSetting = Me.PCFaxSetting.Copy
            dstObj.ReceiveInfoApportion = Me.ReceiveInfoApportion

            ' Forwarding2 and PCFaxSetting2 are second instances of the same Parameter types as
            ' Forwarding and PCFaxSetting, and they are copied the same way.
            dstObj.Forwarding2 = Me.Forwarding2.Copy
            dstObj.PCFaxSetting2 = Me.PCFaxSetting2.Copy
            dstObj.FaxImageQualitySetting = Me.FaxImageQualitySetting.Copy
            dstObj.SenderInfoApportion = Me.SenderInfoApportion

            ' The returned instance has every member of Me assigned, and it has the same member
            ' order as Equals checks.
            Return dstObj

        End Function


        ''' <summary>
        ''' Objectの内容を比較
        ''' </summary>
        ''' <param name="objInfo">CPermanentFaxクラス</param>
        ''' <returns>True：一致　、False：不一致</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CPermanentFax) As Boolean

            ' objInfo must not be Nothing, because the first member access on objTest would throw
            ' NullReferenceException.
            Dim objTest As CPermanentFax = objInfo

            ' The Do ... Loop While False body runs once. Each check returns False at the first
            ' member that differs, in the same order as Copy, and only when all members match is
            ' Return True reached.
            Do
                ' For object members the result depends on each Parameter class's own Equals;
                ' nothing here compares their contents directly.
                If Me.FaxID.Equals(objTest.FaxID) = False Then
                    Return False
                End If

                If Me.Information.Equals(objTest.Information) = False Then
                    Return False
                End If

                If Me.CircuitParameter.Equals(objTest.CircuitParameter) = False Then
                    Return False
                End If

                If Me.SendReceiveMode.Equals(objTest.SendReceiveMode) = False Then
                    Return False
                End If

                If Me.Pbx.Equals(objTest.Pbx) = False Then
                    Return False
                End If

                If Me.Report.Equals(objTest.Report) = False Then
                    Return False
                End If

                If Me.FunctionInfo.Equals(objTest.FunctionInfo) = False Then
                    Return False
                End If

                If Me.Forwarding.Equals(objTest.Forwarding) = False Then
                    Return False
                End If

                If Me.DialIn.Equals(objTest.DialIn) = False Then
                    Return False
                End If

                If Me.RemoteOn.Equals(objTest.RemoteOn) = False Then
                    Return False
                End If

                If Me.MemoryReceive.Equals(objTest.MemoryReceive) = False Then
                    Return False
                End If

                If Me.Resend.Equals(objTest.Resend) = False Then
                    Return False
                End If

                If Me.CloseReceive.Equals(objTest.CloseReceive) = False Then
                    Return False
                End If

                If Me.MultiLinesSetting.Equals(objTest.MultiLinesSetting) = False Then
                    Return False
                End If

                If Me.NightTime.Equals(objTest.NightTime) = False Then
                    Return False
                End If

                If Me.FaxSender.Equals(objTest.FaxSender) = False Then
                    Return False
                End If

                If Me.PCFaxSendSetting.Equals(objTest.PCFaxSendSetting) = False Then
                    Return False
                End If

                ' String comparison is ordinal and case-sensitive, so "on" against "On" gives
                ' False. A Nothing on the other side gives False, but a Nothing on Me throws.
                ' Reading IsFaxSendCircuitSetting beforehand turns a Nothing or empty value into
                ' "Off".
                If Me.FaxSendCircuitSetting.Equals(objTest.FaxSendCircuitSetting) = False Then
                    Return False
                End If

                If Me.PCFaxSetting.Equals(objTest.PCFaxSetting) = False Then
                    Return False
                End If

                ' The same string rules apply to ReceiveInfoApportion and, further down, to
                ' SenderInfoApportion; their Boolean getters do not rewrite an empty value, so
                ' Nothing there still throws.
                If Me.ReceiveInfoApportion.Equals(objTest.ReceiveInfoApportion) = False Then
                    Return False
                End If

                If Me.Forwarding2.Equals(objTest.Forwarding2) = False Then
                    Return False
                End If

                If Me.PCFaxSetting2.Equals(objTest.PCFaxSetting2) = False Then
                    Return False
                End If

                If Me.FaxImageQualitySetting.Equals(objTest.FaxImageQualitySetting) = False Then
                    Return False
                End If

                If Me.SenderInfoApportion.Equals(objTest.SenderInfoApportion) = False Then
                    Return False
                End If

                ' Only clears the local variable; the argument and the result are unaffected.
                objTest = Nothing

                Return True

            Loop While False

            ' Every path inside the block returns, so the checks above never reach this line; it
            ' gives the function a result after the loop.
            Return False

        End Function


        ''' <summary>
        ''' Boolean view of ReceiveInfoApportion, kept out of the XML so that only the string is
        ''' serialized.
        ''' </summary>
        <XmlIgnore()>
        Public Property EnableReceiveInfoApportion As Boolean
            Get
                ' Nothing or "" reads as False without changing the field, unlike
                ' IsFaxSendCircuitSetting, which rewrites an empty value.
                If IsNothing(Me.ReceiveInfoApportion) OrElse Me.ReceiveInfoApportion.Length = 0 Then
                    Return False
                End If
                ' Only an exact "On" gives True; for example "ON", "on" and "Off" all give False.
                If Me.ReceiveInfoApportion.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get

            Set(value As Boolean)
                ' The setter writes one of the two constants, so after any assignment the string
                ' is either "On" or "Off".
                If value = True Then
                    Me.ReceiveInfoApportion = COMMON_ON
                Else
                    Me.ReceiveInfoApportion = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same mapping as EnableReceiveInfoApportion, applied to SenderInfoApportion: Nothing, ""
        ''' or anything other than "On" reads False, and the setter writes "On" or "Off".
        ''' </summary>
        <XmlIgnore()>
        Public Property EnableSenderInfoApportion As Boolean
            Get
                If IsNothing(Me.SenderInfoApportion) OrElse Me.SenderInfoApportion.Length = 0 Then
                    Return False
                End If
                If Me.SenderInfoApportion.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get

            Set(value As Boolean)
                If value = True Then
                    Me.SenderInfoApportion = COMMON_ON
                Else
                    Me.SenderInfoApportion = COMMON_OFF
                End If
            End Set
        End Property


        ''' <summary>
        ''' Boolean view of FaxSendCircuitSetting, excluded from the XML like the two properties
        ''' above.
        ''' </summary>
        <XmlIgnore()>
        Public Property IsFaxSendCircuitSetting As Boolean
            Get
                ' Reading has a side effect: a Nothing or empty value is replaced with "Off"
                ' before the test. The field then holds "Off", and a later Equals call on this
                ' instance no longer throws on it.
                If String.IsNullOrEmpty(Me.FaxSendCircuitSetting) Then
                    Me.FaxSendCircuitSetting = COMMON_OFF
                End If

                ' Exact, case-sensitive match; any other non-empty value, such as "on", reads
                ' False and is left unchanged.
                If Me.FaxSendCircuitSetting.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get

            Set(value As Boolean)
                ' Writes "On" for True and "Off" for False, the same values the getter tests.
                If value = True Then
                    Me.FaxSendCircuitSetting = COMMON_ON
                Else
                    Me.FaxSendCircuitSetting = COMMON_OFF
                End If
            End Set
        End Property


    End Class

End Namespace
