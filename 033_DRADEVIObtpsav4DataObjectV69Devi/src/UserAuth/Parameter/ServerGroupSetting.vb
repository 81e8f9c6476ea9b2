' Defines the XML-serializable data objects for user-authentication server settings: a
' server-group setting, an authentication server setting, a reconnect setting, a simple
' server-group entry and a typed collection of those entries. Each class follows one pattern. Its
' constructor fills every field with a default, which keeps the nested objects non-null. Copy
' builds a new instance and calls Copy on each nested object, so the result shares no nested
' object with the source. The Equals overload compares members in a fixed order and returns False
' at the first difference. Boolean wrapper properties marked XmlIgnore read and write the
' "On"/"Off" or "True"/"False" strings that are serialized. EEditFlag values drive the IsError,
' IsEdited and IsEntry checks, and the collection class aggregates those checks over its items.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common.CEnumDefine

Namespace UserAuth.Parameter
	''' <summary>
	''' P[uOûñNX
	''' </summary>
	''' <remarks></remarks>
    <XmlType(TypeName:="ServerGroupSetting")> _
	Public Class CServerGroupSetting

#Region "Ïé"

#Region "æªrpîñ"
        'XML:DefaultServerGroup
        ''' <summary>
        ''' ftHgÎÛðÌî{TÜµ½ğCàwsÅÇ­QÆB
        ''' </summary>
        ''' <remarks></remarks>
        Private myDefaultServerGroup As String

        'XML:ServerGroupInfoList
        ''' <summary>
        ''' |[gZbgÀT[osó^B
        ''' </summary>
        ''' <remarks></remarks>
        Private myServerGroupInfoList As CServerGroupInfoList

        'XML:AuthenticationServerInfoList
        ''' <summary>
        ''' FØµ[hÌØèÖ¦ÉECassCõ¸i[·éB
        ''' </summary>
        ''' <remarks></remarks>
        Private myAuthenticationServerInfoList As CAuthenticationServerInfoList
#End Region

#Region "Enable"
        ''' <summary>
        ''' These two strings are the only values IsEnable's setter writes into myEnable, so a round
        ''' trip through IsEnable always leaves exactly "On" or "Off" in the serialized Enable
        ''' element.
        ''' </summary>
        Private Const FUNC_STAUS_ON As String = "On"
        Private Const FUNC_STAUS_OFF As String = "Off"

        'XML:Enable
        ''' <summary>
        ''' T[o^i@\UôjB
        ''' </summary>
        ''' <remarks></remarks>
        Private myEnable As String
#End Region

#Region "ICC´FØpîñ"
        'XML:IccServerGroupInfoList
        ''' <summary>
        ''' ICC´FØp[hnofs.pIñæ¾B
        ''' </summary>
        ''' <remarks></remarks>
        Private myIccServerGroupInfoList As CIccServerGroupInfoList

        'XML:IccServerGroupServerInfolist
        ''' <summary>
        ''' ICC´FØpT[osó^B
        ''' </summary>
        ''' <remarks></remarks>
        Private myIccServerGroupServerInfoList As CIccServerGroupServerInfoList
#End Region

#Region "ª­AbgT[oîñ"
        'XML:SimpleServerGroupInfoList
        ''' <summary>
        ''' ª­AbgnofsT[oIñæ¾B
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private mySimpleServerGroupInfoList As CSimpleServerGroupInfoList

        'XML:SimpleServerGroupServerInfoList
        ''' <summary>
        ''' ª­AbgõûµÏT[osóÌæ¾B
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private mySimpleServerGroupServerInfoList As CSimpleServerGroupServerInfoList
#End Region

#End Region

#Region "Property"
        ''' <summary>
        ''' The default group is held as text because it is serialized as-is;
        ''' DefaultServerGroupNumber is the numeric view of it and turns any non-numeric content
        ''' into 0.
        ''' </summary>
        Public Property DefaultServerGroup() As String
            Get
                Return myDefaultServerGroup
            End Get
            Set(ByVal value As String)
                myDefaultServerGroup = value
            End Set
        End Property

        Public Property ServerGroupInfoList() As CServerGroupInfoList
            Get
                Return myServerGroupInfoList
            End Get
            Set(ByVal value As CServerGroupInfoList)
                myServerGroupInfoList = value
            End Set
        End Property

        Public Property AuthenticationServerInfoList() As CAuthenticationServerInfoList
            Get
                Return myAuthenticationServerInfoList
            End Get
            Set(ByVal value As CAuthenticationServerInfoList)
                myAuthenticationServerInfoList = value
            End Set
        End Property

        ''' <summary>
        ''' Raw serialized switch; code that needs a Boolean goes through IsEnable, which treats
        ''' every value other than exactly "Off" as enabled.
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property IccServerGroupInfoList() As CIccServerGroupInfoList
            Get
                Return myIccServerGroupInfoList
            End Get
            Set(ByVal value As CIccServerGroupInfoList)
                myIccServerGroupInfoList = value
            End Set
        End Property

        Public Property IccServerGroupServerInfoList() As CIccServerGroupServerInfoList
            Get
                Return myIccServerGroupServerInfoList
            End Get
            Set(ByVal value As CIccServerGroupServerInfoList)
                myIccServerGroupServerInfoList = value
            End Set
        End Property

        Public Property SimpleServerGroupInfoList() As CSimpleServerGroupInfoList
            Get
                Return mySimpleServerGroupInfoList
            End Get
            Set(ByVal value As CSimpleServerGroupInfoList)
                mySimpleServerGroupInfoList = value
            End Set
        End Property

        Public Property SimpleServerGroupServerInfoList() As CSimpleServerGroupServerInfoList
            Get
                Return mySimpleServerGroupServerInfoList
            End Get
            Set(ByVal value As CSimpleServerGroupServerInfoList)
                mySimpleServerGroupServerInfoList = value
            End Set
        End Property
#End Region

#Region "RXgN^"
		''' <summary>
		''' RXgN^
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
			' "0" makes DefaultServerGroupNumber return 0 until a real group number is assigned.
			myDefaultServerGroup = "0"
			' Every list is created here, and Copy and Equals rely on that: they call Copy and
			' Equals on these members directly without checking for Nothing.
			myServerGroupInfoList = New CServerGroupInfoList
			myAuthenticationServerInfoList = New CAuthenticationServerInfoList
			myEnable = FUNC_STAUS_OFF
			myIccServerGroupInfoList = New CIccServerGroupInfoList
			myIccServerGroupServerInfoList = New CIccServerGroupServerInfoList
			mySimpleServerGroupInfoList = New CSimpleServerGroupInfoList
            mySimpleServerGroupServerInfoList = New CSimpleServerGroupServerInfoList
            'Êp2_I[UîñCõ³TñÇÓÆµÄGh[ÖÌÏXOÄ
            'EditFlagOÚ®±±ÉL
            myEditFlag = EEditFlag.NotRegistered
        End Sub

#End Region

#Region "R[h³ßÖ\bh"
		''' <summary>
		''' Produces an independent instance. The strings are shared, which is harmless because they
		''' are immutable, and every list is rebuilt through its own Copy. DefaultServerModifyFlag
		''' is not copied, so the copy starts with it False.
		''' </summary>
		Public Function Copy() As CServerGroupSetting
			Dim objTargetInfo As New CServerGroupSetting
			With objTargetInfo
				.DefaultServerGroup = Me.DefaultServerGroup
				.ServerGroupInfoList = Me.ServerGroupInfoList.Copy()
				.AuthenticationServerInfoList = Me.AuthenticationServerInfoList.Copy()
				.Enable = Me.Enable
				' EditFlag is carried over even though Equals ignores it, so a copy keeps the
				' original's edit state for IsError and IsEdited.
				.EditFlag = Me.EditFlag
				.IccServerGroupInfoList = Me.IccServerGroupInfoList.Copy()
				.IccServerGroupServerInfoList = Me.IccServerGroupServerInfoList.Copy()
				.SimpleServerGroupInfoList = Me.SimpleServerGroupInfoList.Copy()
                .SimpleServerGroupServerInfoList = Me.SimpleServerGroupServerInfoList.Copy()
            End With
			Return objTargetInfo
		End Function
#End Region

#Region "æ¯r"

		''' <summary>
		''' ÜµÄ±Ì¯ÆR[hðzp·éB#3043
		''' </summary>
		''' <param name="objInfo"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CServerGroupSetting) As Boolean
			' objInfo must not be Nothing, because its members are read directly. The comparison
			' covers the default group, the Enable string and the six lists, but not EditFlag or
			' DefaultServerModifyFlag. Two settings that differ only in edit state therefore
			' compare equal.
			With objInfo
				'ftHgÎCÓü
				If (Me.DefaultServerGroup.Equals(.DefaultServerGroup) = False) Then
					Return False
				End If
				'|[gZbgÀT[osó^
				If (Me.ServerGroupInfoList.Equals(.ServerGroupInfoList) = False) Then
					Return False
				End If

				'FØµ[hÌØèÖ¦ÉECassCõ¸i[·éB
				If (Me.AuthenticationServerInfoList.Equals(.AuthenticationServerInfoList) = False) Then
					Return False
				End If
				'T[o^i@\Uô
				If (Me.Enable.Equals(.Enable) = False) Then
					Return False
				End If
				'ICC´FØp[hnofs.pIñæ¾
				If (Me.IccServerGroupInfoList.Equals(.IccServerGroupInfoList) = False) Then
					Return False
				End If
				'ICC´FØpT[osóÌæ¾
				If (Me.IccServerGroupServerInfoList.Equals(.IccServerGroupServerInfoList) = False) Then
					Return False
				End If
				'ª­AbgnofsT[oIñæ¾
				If (Me.SimpleServerGroupInfoList.Equals(.SimpleServerGroupInfoList) = False) Then
					Return False
				End If
				'ª­AbgõûµÏT[osóÌæ¾
				If (Me.SimpleServerGroupServerInfoList.Equals(.SimpleServerGroupServerInfoList) = False) Then
					Return False
				End If
			End With
			Return True
		End Function
#End Region

#Region "ðú"

#Region "Ç¿çÖßè"
		''' <summary>
		''' ftHgÎÛTÔðæ¾·éBftHg³¯êÎýøÉÂ·é
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function DefaultServerGroupNumber() As Integer
			' IsNumeric is False for Nothing, "" and any non-numeric text, so all of those give 0.
			' For example "3" returns 3, while "abc" returns 0 instead of throwing from CInt.
			If IsNumeric(myDefaultServerGroup) = False Then
				Return 0
			Else
				Return CInt(Me.myDefaultServerGroup)
			End If
		End Function
#End Region

#Region "XVtO"
		''' <summary>
		''' XVìptO
		''' </summary>
		''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property DefaultServerModifyFlag() As Boolean
            Get
                ' This flag is XmlIgnore'd, so it never reaches the serialized form; it lives only
                ' in memory and is neither copied nor compared.
                Return myDefaultServerModifyFlag
            End Get
            Set(ByVal value As Boolean)
                myDefaultServerModifyFlag = value
            End Set
        End Property
        Private myDefaultServerModifyFlag As Boolean

        ''' <summary>
        ''' The edit state is runtime-only. After deserialization the constructor's NotRegistered
        ''' value stays in place, because XmlSerializer does not write this property.
        ''' </summary>
        <XmlIgnore()> _
        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                myEditFlag = value
            End Set
        End Property
        Private myEditFlag As EEditFlag
#End Region

#Region "â¸·ðú"
        ''' <summary>
        ''' Gribgû»
        ''' G[Às¯ÚæªÇ¦®l¾B
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Both error states count. Every other EEditFlag value, including Deleted and
            ' NotRegistered, reports no error.
            Select Case myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Gribgû»
        ''' CÓÇ¦®l¾B
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Only Modified counts as edited here, unlike CSimpleServerGroupInfo.IsEdited, which
            ' also counts Appended and Deleted.
            Select Case myEditFlag
                Case EEditFlag.Modified  '<<ITCqÌ®¡ÉÎ
                    Return True
                Case Else
                    Return False

            End Select
        End Function

		''' <summary>
		''' T[oÂ
		''' </summary>
		''' <remarks></remarks>
		<XmlIgnore()> _
		Public Property IsEnable() As Boolean
			Get
				' The comparison is exact and case-sensitive: "off", "" or Nothing all read as
				' True, and only the literal "Off" reads as False.
				If Me.myEnable = "Off" Then
					Return False
				Else
					Return True
				End If
			End Get
			Set(ByVal value As Boolean)
				' Writing through this setter normalises myEnable to one of the two constants,
				' whatever text was stored before.
				If (value = True) Then
					myEnable = FUNC_STAUS_ON
				Else
					myEnable = FUNC_STAUS_OFF
				End If
			End Set
        End Property
#End Region

#End Region

	End Class

	'XML:ServerGroupSettinggp
	''' <summary>
	''' T[oÝèÌ
	''' </summary>
	''' <remarks></remarks>
	<XmlType(TypeName:="ServerReconnectSetting")> _
	Public Class CServerReconnectSetting
		'XML:ServerReconnect
		''' <summary>
		''' T[o|[gÝèB
		''' </summary>
		''' <remarks></remarks>
		Private myServerReconnect As String

		'XML:IntervalTime
		''' <summary>
		''' ÊMÔu(sb)
		''' </summary>
		''' <remarks></remarks>
		Private myIntervalTime As String

		''' <summary>
		''' The reconnect mode is stored as one of these strings. IsServerReconnect and
		''' IsServerLogin compare against them case-insensitively, but Equals compares the stored
		''' text exactly.
		''' </summary>
		Public Const ServerReconnect_NonInterval As String = "NonInterval"
		Public Const ServerReconnect_Interval As String = "Interval"

#Region "Property"
		Public Property ServerReconnect() As String
			Get
				Return myServerReconnect
			End Get
			Set(ByVal value As String)
				myServerReconnect = value
			End Set
		End Property

		Public Property IntervalTime() As String
			Get
				Return myIntervalTime
			End Get
			Set(ByVal value As String)
				myIntervalTime = value
			End Set
		End Property
#End Region

#Region "RXgN^"
		''' <summary>
		''' RXgN^
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
            ' A new reconnect setting starts in NonInterval mode, so IsServerLogin is True and
            ' IsServerReconnect is False.
            myServerReconnect = ServerReconnect_NonInterval
            ' The interval is kept as text and is never parsed in this class; Equals compares it
            ' only while the mode is Interval.
            myIntervalTime = "30" '#0006115
        End Sub
#End Region

#Region "R[h³ßÖ\bh"
		''' <summary>
		''' Both members are immutable strings, so copying the references yields a fully independent
		''' object.
		''' </summary>
		Public Function Copy() As CServerReconnectSetting
			Dim objTargetInfo As New CServerReconnectSetting
			With objTargetInfo
				.ServerReconnect = Me.ServerReconnect
				.IntervalTime = Me.IntervalTime
			End With
			Return objTargetInfo
		End Function
#End Region

#Region "æ¯r"

		''' <summary>
		''' æ¯r
		''' </summary>
		''' <param name="objInfo">æð·é</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CServerReconnectSetting) As Boolean
			' objInfo must not be Nothing, and neither may either object's ServerReconnect,
			' because Equals is called on both directly.
			With objInfo
				'T[o|[gÝèÇ¦
				If (Me.ServerReconnect.Equals(.ServerReconnect) = False) Then
					Return False
				End If
				' The interval only matters when this object's mode is Interval, in any letter
				' case. For example, two NonInterval settings with IntervalTime "30" and "60"
				' compare equal, while two Interval settings with those times do not.
				If (Me.ServerReconnect.ToUpper.Equals(ServerReconnect_Interval.ToUpper)) Then
					'ÊMÔuÇ¦
					If (Me.IntervalTime.Equals(.IntervalTime) = False) Then
						Return False
					End If
				End If
			End With

			Return True
		End Function
#End Region

#Region "Ç¿çîñðæ¾"
		''' <summary>
		''' T[o|[gÝèªIntervalÇ¤©B
		''' </summary>
		''' <remarks></remarks>
		<XmlIgnore()> _
		Public Property IsServerReconnect() As Boolean
			Get
				' A Nothing or empty mode returns False rather than throwing. The ToUpper
				' comparison makes "interval" and "INTERVAL" count as Interval.
				If Not (myServerReconnect Is Nothing) AndAlso (myServerReconnect.Length > 0) Then
					If Me.myServerReconnect.ToUpper.Equals(ServerReconnect_Interval.ToUpper) Then
						Return True
					End If
				End If
				Return False
			End Get
			Set(ByVal value As Boolean)
				' The setter always writes one of the two constants, so after any assignment
				' exactly one of IsServerReconnect and IsServerLogin is True.
				If value Then
					myServerReconnect = ServerReconnect_Interval
				Else
					myServerReconnect = ServerReconnect_NonInterval
				End If
			End Set
		End Property

		''' <summary>
		''' T[o|[gÝèªÊíI¸©Ç¤©B
		''' </summary>
		''' <remarks></remarks>
		<XmlIgnore()> _
		Public Property IsServerLogin() As Boolean
			Get
				' This mirrors IsServerReconnect against the NonInterval constant. When the stored
				' value is empty, Nothing or any other text, both properties read False.
				If Not (myServerReconnect Is Nothing) AndAlso (myServerReconnect.Length > 0) Then
					If Me.myServerReconnect.ToUpper.Equals(ServerReconnect_NonInterval.ToUpper) Then
						Return True
					End If
				End If
				Return False
			End Get
			Set(ByVal value As Boolean)
				' Setting False here selects Interval mode. It is the exact inverse of the
				' IsServerReconnect setter and writes the same field.
				If value Then
					myServerReconnect = ServerReconnect_NonInterval
				Else
					myServerReconnect = ServerReconnect_Interval
				End If
			End Set
		End Property

#End Region

	End Class

	'XML:ServerSettingp
	''' <summary>
	''' P[uT[oÝèÊ
	''' </summary>
	''' <remarks></remarks>
	<XmlType(TypeName:="ServerSetting")> _
	Public Class CServerSetting

#Region "Ï¾"
		'XML:ServerType
		''' <summary>
		''' FØT[o^CvLAS_[[/Ctvìqlunp
		''' </summary>
		''' <remarks></remarks>
		Private myServerType As String
		''' <summary>
		''' These are the named server-type values. The constructor starts ServerType as "", which
		''' matches neither constant, and nothing in this class checks ServerType against them.
		''' </summary>
		Public Const ServerType_Ntlm As String = "Ntlm"
		Public Const ServerType_ActiveDirectory As String = "ActiveDirectory"

		'XML:ActiveDirectoryDomain
		''' <summary>
		''' Ctvìqlunpf©üÝÜéµfC
		''' f½û¶ò)
		''' </summary>
		''' <remarks>ã¸æ¾kVH</remarks>
		Private myActiveDirectoryDomain As String

		'XML:NtlmDomain
		''' <summary>
		''' NTLMîñ¡âCftHgìqlunp{
		''' f½û¶ò)
		''' </summary>
		''' <remarks>ã¸æ¾kVH</remarks>
		Private myNtlmDomain As String

		'XML:NdsTree
		''' <summary>
		''' NDSîñ¡â{
		''' f½û¶ò)
		''' </summary>
		''' <remarks>ã¸æ¾kVH</remarks>
		Private myNdsTree As String

		'XML:NdsContext
		''' <summary>
		''' NDSîñ¡â{
		''' f½û¶ò)
		''' </summary>
		''' <remarks>ã¸æ¾kVH</remarks>
		Private myNdsContext As String
		'XML:AuthenticationWithPassword
		''' <summary>
		''' FØ|[gÝèìqÌlpÉµ½ÛÉàèpµªÆÈép{
		''' '½û¶ò)
		''' </summary>
		''' <remarks>ã¸æ¾kVH</remarks>
		Private myAuthenticationWithPassword As String
		''' <summary>
		''' The constructor defaults AuthenticationWithPassword to Input. The other two constants
		''' are the remaining named values, but the property setter accepts any string.
		''' </summary>
		Public Const AuthenticationWithPassword_Input As String = "Input"
		Public Const AuthenticationWithPassword_UserAuthentication As String = "UserAuthentication"
		Public Const AuthenticationWithPassword_DynamicAuthentication As String = "DynamicAuthentication"

		'XML:ServerReconnectSetting
		''' <summary>
		''' T[o|[gÝèðÜÞvfB
		''' </summary>
		''' <remarks></remarks>
		Private myServerReconnectSetting As CServerReconnectSetting

		'XML:FunctionLimit
		''' <summary>
		''' @\§ÀV[gÄüÝÜål@\§Àð¬·éB
		''' </summary>
		''' <remarks></remarks>
		Private myFunctionLimit As CFunctionLimit

		'XML:DefaultActiveDirectoryDomain
		''' <summary>
		''' Ctvìqlu@\§ÀÆècÉ\¦·éftHgÎÛÌIDLbV
		''' </summary>
		''' <remarks></remarks>
		Private myDefaultActiveDirectoryDomain As String

		'XML:ActiveDirectoryDomainInfoList
		''' <summary>
		''' Ctvìq[hSetA¼®OÇtvZbg
		''' </summary>
		''' <remarks></remarks>
		Private myActiveDirectoryDomainInfoList As CActiveDirectoryDomainInfoList

		'XML:ActiveDirectoryTicket
		''' <summary>
		''' Margin timeAMaximum lifetime for servicecÜé[jv
		''' </summary>
		''' <remarks></remarks>
		Private myActiveDirectoryTicket As CActiveDirectoryTicket

		'XML:mySearchAttributeAuthPermission
		''' <summary>
		''' ¼®OÇ¿çîñ1FØp
		''' </summary>
		''' <remarks></remarks>
		Private mySearchAttributeAuthPermission As String

		''' <summary>
		''' IsSearchAttributeAuthPermission reads and writes these strings. Its getter compares them
		''' case-insensitively, so "on" also counts as On.
		''' </summary>
		Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        'XML:AuthenticationServerInfoList
        ''' <summary>
        ''' FØµ[hÌØèÖ¦ÉECassCõ¸i[·éB
        ''' </summary>
        ''' <remarks></remarks>
        Private myAuthenticationServerInfoList As CAuthenticationServerInfoList

        ''' <summary>
        ''' FØ|[gÝèFØnofsð`FbNB
        ''' </summary>
        ''' <remarks></remarks>
        Public Property DefaultServerModifyFlag() As Boolean
            Get
                ' Unlike the flag of the same name on CServerGroupSetting, this property has no
                ' XmlIgnore, so XmlSerializer writes it with the other public properties. It is
                ' neither copied by Copy nor compared by Equals.
                Return myDefaultServerModifyFlag
            End Get
            Set(ByVal value As Boolean)
                myDefaultServerModifyFlag = value
            End Set
        End Property
        Private myDefaultServerModifyFlag As Boolean

#End Region

#Region "Property"
		Public Property ServerType() As String
			Get
				Return myServerType
			End Get
			Set(ByVal value As String)
				myServerType = value
			End Set
		End Property

		Public Property ActiveDirectoryDomain() As String
			Get
				Return myActiveDirectoryDomain
			End Get
			Set(ByVal value As String)
				myActiveDirectoryDomain = value
			End Set
		End Property

		Public Property NtlmDomain() As String
			Get
				Return myNtlmDomain
			End Get
			Set(ByVal value As String)
				myNtlmDomain = value
			End Set
		End Property

		Public Property NdsTree() As String
			Get
				Return myNdsTree
			End Get
			Set(ByVal value As String)
				myNdsTree = value
			End Set
		End Property

		Public Property NdsContext() As String
			Get
				Return myNdsContext
			End Get
			Set(ByVal value As String)
				myNdsContext = value
			End Set
		End Property

		Public Property AuthenticationWithPassword() As String
			Get
				Return myAuthenticationWithPassword
			End Get
			Set(ByVal value As String)
				myAuthenticationWithPassword = value
			End Set
		End Property

		Public Property ServerReconnectSetting() As CServerReconnectSetting
			Get
				Return myServerReconnectSetting
			End Get
			Set(ByVal value As CServerReconnectSetting)
				myServerReconnectSetting = value
			End Set
		End Property

		Public Property FunctionLimit() As CFunctionLimit
			Get
				Return myFunctionLimit
			End Get
			Set(ByVal value As CFunctionLimit)
				myFunctionLimit = value
			End Set
		End Property

		Public Property DefaultActiveDirectoryDomain() As String
			Get
				Return myDefaultActiveDirectoryDomain
			End Get
			Set(ByVal value As String)
				myDefaultActiveDirectoryDomain = value
			End Set
		End Property

		Public Property ActiveDirectoryDomainInfoList() As CActiveDirectoryDomainInfoList
			Get
				Return myActiveDirectoryDomainInfoList
			End Get
			Set(ByVal value As CActiveDirectoryDomainInfoList)
				myActiveDirectoryDomainInfoList = value
			End Set
		End Property

		Public Property ActiveDirectoryTicket() As CActiveDirectoryTicket
			Get
				Return myActiveDirectoryTicket
			End Get
			Set(ByVal value As CActiveDirectoryTicket)
				myActiveDirectoryTicket = value
			End Set
		End Property

		Public Property SearchAttributeAuthPermission() As String
			Get
				Return mySearchAttributeAuthPermission
			End Get
			Set(ByVal value As String)
				mySearchAttributeAuthPermission = value
			End Set
		End Property

		''' <summary>
		''' This list is excluded from the serialized form of this class, yet Copy duplicates it and
		''' Equals compares it, so it still affects equality in memory.
		''' </summary>
		<XmlIgnore()> _
		Public Property AuthenticationServerInfoList() As CAuthenticationServerInfoList
			Get
				Return myAuthenticationServerInfoList
			End Get
			Set(ByVal value As CAuthenticationServerInfoList)
				myAuthenticationServerInfoList = value
			End Set
		End Property
#End Region

#Region "RXgN^"
		''' <summary>
		''' RXgN^
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
			' The string fields start as "" rather than Nothing. Equals and Copy can then handle
			' them without null checks, and DefaultActiveDirectoryDomainInfo's IsNumeric test sees
			' text.
			myServerType = ""
			myActiveDirectoryDomain = ""
			myNtlmDomain = ""
			myNdsTree = ""
			myNdsContext = ""
			myAuthenticationWithPassword = AuthenticationWithPassword_Input
			myServerReconnectSetting = New CServerReconnectSetting
			myFunctionLimit = New CFunctionLimit
			' "1" is a 1-based position: DefaultActiveDirectoryDomainInfo reads entry 0 of the
			' domain list, and returns "" while that list is empty.
			myDefaultActiveDirectoryDomain = "1"
			myActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
			myActiveDirectoryTicket = New CActiveDirectoryTicket
			' Starting Off keeps IsSearchAttributeAuthPermission False and gives Equals a non-null
			' string to compare.
			mySearchAttributeAuthPermission = COMMON_OFF
            myAuthenticationServerInfoList = New CAuthenticationServerInfoList
		End Sub
#End Region

#Region "R[h³ßÖ\bh"
		''' <summary>
		''' Nested objects such as the reconnect setting, function limit, domain list, ticket and
		''' server list are rebuilt through their own Copy. DefaultServerModifyFlag is not carried
		''' over.
		''' </summary>
		Public Function Copy() As CServerSetting
			Dim objTargetInfo As New CServerSetting
			With objTargetInfo
				.ServerType = Me.ServerType
				.ActiveDirectoryDomain = Me.ActiveDirectoryDomain
				.NtlmDomain = Me.NtlmDomain
				.NdsTree = Me.NdsTree
				.NdsContext = Me.NdsContext
				.AuthenticationWithPassword = Me.AuthenticationWithPassword
				.ServerReconnectSetting = Me.ServerReconnectSetting.Copy()
				.FunctionLimit = Me.FunctionLimit.Copy()
				.DefaultActiveDirectoryDomain = Me.DefaultActiveDirectoryDomain
				.ActiveDirectoryDomainInfoList = Me.ActiveDirectoryDomainInfoList.Copy()
				.ActiveDirectoryTicket = Me.ActiveDirectoryTicket.Copy()
				.SearchAttributeAuthPermission = Me.SearchAttributeAuthPermission
				.AuthenticationServerInfoList = Me.AuthenticationServerInfoList.Copy()
			End With
			Return objTargetInfo
		End Function
#End Region

#Region "æ¯r"

		''' <summary>
		''' æ¯r
		''' </summary>
		''' <param name="objInfo">æð·é</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CServerSetting) As Boolean
			' Equality covers only the reconnect setting, function limit, ticket, search-attribute
			' flag and server list. Differences in ServerType, the domain strings,
			' AuthenticationWithPassword or DefaultActiveDirectoryDomain do not make two settings
			' unequal. objInfo must not be Nothing.
			With objInfo
				'T[o|[gÝèÝå
				If (Me.ServerReconnectSetting.Equals(.ServerReconnectSetting) = False) Then
					Return False
				End If
				'@\§ÀV[gÄüÝÜål@\§À
				If (Me.FunctionLimit.Equals(.FunctionLimit) = False) Then
					Return False
				End If
				'Margin timeAMaximum lifetime for
				If (Me.ActiveDirectoryTicket.Equals(.ActiveDirectoryTicket) = False) Then
					Return False
				End If
				'¼®OÇ¿çîñ1FØp
				If (Me.SearchAttributeAuthPermission.Equals(.SearchAttributeAuthPermission) = False) Then
					Return False
				End If
				'FØµ[hÌØèÖ¦ÉECassCõ¸i[·éB
				If (Me.AuthenticationServerInfoList.Equals(.AuthenticationServerInfoList) = False) Then
					Return False
				End If
			End With
			Return True
		End Function
#End Region

#Region "ðú"

#Region "Ç¿çÖßè"
		''' <summary>
		''' ftHgÎÛÌCÓîñð¶¬·é
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function DefaultActiveDirectoryDomainInfo() As String
			' Maps the stored 1-based default number to a domain name in the domain list. It
			' returns "" whenever the number is non-numeric or falls outside the list, so callers
			' never get Nothing from it.
			Dim strDefaultDomainName As String = ""
			If IsNumeric(Me.myDefaultActiveDirectoryDomain) Then
				Dim index As Integer
				' DefaultActiveDirectoryDomain is 1-based. "1" reads entry 0 of the domain list,
				' and "0", a negative number or one beyond the list returns "".
				index = CType(Me.myDefaultActiveDirectoryDomain, Integer) - 1
				If (index > -1 AndAlso index < Me.myActiveDirectoryDomainInfoList.Count) Then
					strDefaultDomainName = Me.myActiveDirectoryDomainInfoList(index).ActiveDirectoryDomain
				End If
			End If
			Return strDefaultDomainName
		End Function
#End Region

#Region "FØ|[gÝèFØ"

		''' <summary>
		''' FØ|[gÝèApOÂ¢
		''' </summary>
		''' <remarks></remarks>
		<XmlIgnore()> _
		Public Property IsSearchAttributeAuthPermission() As Boolean
			Get
				' Reading this property has a side effect: a Nothing or empty field is rewritten
				' to Off. After the first read, Equals on SearchAttributeAuthPermission sees "Off"
				' instead of Nothing.
				If (Me.mySearchAttributeAuthPermission Is Nothing) OrElse (Me.mySearchAttributeAuthPermission.Length = 0) Then
					Me.mySearchAttributeAuthPermission = COMMON_OFF
				End If
				' ToUpper on both sides makes "on", "On" and "ON" all return True; any other
				' non-empty text returns False.
				If Me.mySearchAttributeAuthPermission.ToUpper.Equals(COMMON_ON.ToUpper) Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal value As Boolean)
				If (value = True) Then
					Me.mySearchAttributeAuthPermission = COMMON_ON
				Else
					Me.mySearchAttributeAuthPermission = COMMON_OFF
				End If
			End Set
		End Property

#End Region

#End Region

	End Class

	'XML:ServerGroupInfogp
	''' <summary>
	''' ª­AbgT[o}Xgîñ
	''' </summary>
	''' <remarks></remarks>
	<XmlType(TypeName:="SimpleServerGroupInfo")> _
	Public Class CSimpleServerGroupInfo
		'XML:No
		''' <summary>
		''' ÔÀÌÔû
		''' </summary>
		''' <remarks></remarks>
		Private myIndex As String

		''' <summary>
		''' o^Ìõ
		''' </summary>
		''' <remarks></remarks>
		Private myEntry As String

		'XML:ServerGroup Name
		''' <summary>
		''' T[oOæª¼
		''' </summary>
		''' <remarks></remarks>
		Private myServerGroupName As String

		'XML:ServerSelect1
		''' <summary>
		''' T[o¼ðI
		''' </summary>
		''' <remarks></remarks>
		Private myServerSelect1 As String

		'XML:ServerSelect2(ª­AbgT[o)
		''' <summary>
		''' ª­AbgT[o
		''' </summary>
		''' <remarks></remarks>
		Private myServerSelect2 As String

		'XML:ServerGroupConnectSetting(ª­AbgT[o)
		Private myServerGroupConnectSetting As String
        ''' <summary>
        ''' These are the two connect modes GetServerGroupConnectSettingType recognises. The
        ''' constructor and SetDefault both pick RoundRobinEnable.
        ''' </summary>
        Public Const ServerGroupConnectSetting_RoundRobinEnable As String = "RoundRobinEnable"
        Public Const ServerGroupConnectSetting_RoundRobinDisable As String = "RoundRobinDisable"

        'XML:ServerReconnectSetting
        ''' <summary>
        ''' T[o|[gÝèðÜÞvfB
        ''' </summary>
        ''' <remarks></remarks>
        Private myServerReconnectSetting As CServerReconnectSetting

		'XML:Edit
		''' <summary>
		''' GhtO
		''' </summary>
		''' <remarks></remarks>
        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                myEditFlag = value
            End Set
        End Property
        ''' <summary>
        ''' The EditFlag property above has no XmlIgnore, so unlike CServerGroupSetting the edit
        ''' state of each entry is written and read by XmlSerializer. Copy carries it over, but
        ''' Equals ignores it.
        ''' </summary>
        Private myEditFlag As EEditFlag

#Region "Property"
		Public Property Index() As String
			Get
				Return myIndex
			End Get
			Set(ByVal value As String)
				myIndex = value
			End Set
		End Property

		Public Property Entry() As String
			Get
				Return myEntry
			End Get
			Set(ByVal value As String)
				myEntry = value
			End Set
		End Property

		Public Property ServerGroupName() As String
			Get
				Return myServerGroupName
			End Get
			Set(ByVal value As String)
				myServerGroupName = value
			End Set
		End Property

		Public Property ServerSelect1() As String
			Get
				Return myServerSelect1
			End Get
			Set(ByVal value As String)
				myServerSelect1 = value
			End Set
		End Property

		Public Property ServerSelect2() As String
			Get
				Return myServerSelect2
			End Get
			Set(ByVal value As String)
				myServerSelect2 = value
			End Set
		End Property

		Public Property ServerGroupConnectSetting() As String
			Get
				Return myServerGroupConnectSetting
			End Get
			Set(ByVal value As String)
				myServerGroupConnectSetting = value
			End Set
		End Property

		Public Property ServerReconnectSetting() As CServerReconnectSetting
			Get
				Return myServerReconnectSetting
			End Get
			Set(ByVal value As CServerReconnectSetting)
				myServerReconnectSetting = value
			End Set
		End Property
#End Region

#Region "RXgN^"
		''' <summary>
		''' RXgN^
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
			' Index starts at "1". SetDefault later resets the other fields but never Index or
			' EditFlag, so an entry keeps its position and edit state across a reset.
			myIndex = "1"
			' Entry holds a Boolean as text. "False" is what CStr(False) produces, so IsEntryInfo
			' can convert it back with CType.
			myEntry = "False"
			myServerGroupName = ""
			myServerSelect1 = ""
			' "0" is the starting selection for ServerSelect2, and SetDefault restores the same
			' value.
			myServerSelect2 = "0"
			myServerGroupConnectSetting = ServerGroupConnectSetting_RoundRobinEnable
			myServerReconnectSetting = New CServerReconnectSetting
            ' This assignment goes through the SynchronizedServer property, which writes
            ' mySynchronizedServer. SetDefault writes the field directly with the same "0".
            SynchronizedServer = "0" 'TaskID:29595
            'Êp2_I[UîñCõ³TñÇÓÆµÄGh[ÖÌÏXOÄ
            'EditFlagOÚ®±±ÉL
            myEditFlag = EEditFlag.NotRegistered
		End Sub
#End Region

#Region "R[h³ßÖ\bh"
		''' <summary>
		''' Copies every member, including EditFlag. The reconnect setting is rebuilt through its
		''' own Copy, so the two entries never share it.
		''' </summary>
		Public Function Copy() As CSimpleServerGroupInfo
			Dim objTargetInfo As New CSimpleServerGroupInfo
			With objTargetInfo
				.Index = Me.Index
				.Entry = Me.Entry
				.ServerGroupName = Me.ServerGroupName
				.ServerSelect1 = Me.ServerSelect1
				.ServerSelect2 = Me.ServerSelect2
				.ServerGroupConnectSetting = Me.ServerGroupConnectSetting
				.ServerReconnectSetting = Me.ServerReconnectSetting.Copy()
                .SynchronizedServer = Me.SynchronizedServer 'TaskID:29595
				.EditFlag = Me.EditFlag
			End With
			Return objTargetInfo
		End Function
#End Region

#Region "æ¯r"

		''' <summary>
		''' æ¯r
		''' </summary>
		''' <param name="objInfo">æð·é</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CSimpleServerGroupInfo) As Boolean
			' objInfo must not be Nothing, and none of the string members on either side may be
			' Nothing, because each is dereferenced. EditFlag is not part of the comparison.
			With objInfo
				'ÔÀ
				If (Me.Index.Equals(.Index) = False) Then
					Return False
				End If
                '<<ITCqÎ¡(on/Onm¯êf)
                If (Me.Entry.ToUpper.Equals(.Entry.ToUpper) = False) Then
                    Return False
                End If
                'ÎÛT[oÀT[oOæª¼Ç¦®
                If (Me.ServerGroupName.Equals(.ServerGroupName) = False) Then
					Return False
				End If
				'T[o1
				If (Me.ServerSelect1.Equals(.ServerSelect1) = False) Then
					Return False
				End If
				'ª­AbgT[o
				If (Me.ServerSelect2.Equals(.ServerSelect2) = False) Then
					Return False
				End If
				'ª­AbgÚ±Ç¦®
				If (Me.ServerGroupConnectSetting.Equals(.ServerGroupConnectSetting) = False) Then
					Return False
				End If
				'T[o|[gÝèÇ¦
				If (Me.ServerReconnectSetting.Equals(.ServerReconnectSetting) = False) Then
					Return False
				End If

                'TaskID:SynchronizedServer
                If (Me.SynchronizedServer.Equals(.SynchronizedServer) = False) Then
                    Return False
                End If
            End With
			Return True
		End Function
#End Region

#Region "Ç¿çîñðæ¾"
		''' <summary>
		''' o^Ìõml
		''' </summary>
		''' <remarks></remarks>
		<XmlIgnore()> _
		Public Property IsEntryInfo() As Boolean
			Get
				' CType from String to Boolean accepts "True" or "False" in any case, and numeric
				' text where non-zero means True. Any other text, such as "", throws
				' InvalidCastException.
				Return CType(myEntry, Boolean)
			End Get
			Set(ByVal value As Boolean)
				' CStr(True) is "True", so values written through this setter always parse back in
				' the getter.
				myEntry = CStr(value)
			End Set
		End Property

		''' <summary>
		''' o^Ìõml
		''' </summary>
		''' <returns></returns>
        ''' <remarks>True:o^True ,  False:o^Ê³</remarks>
        Public Function IsEntry() As Boolean
            ' Registered, Appended and Modified mean the entry is present. Deleted, NotRegistered
            ' and the error states return False, although IsExist adds the error states back.
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' GribgÈÇ¤©BCÓ¾¯®l
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Here Appended and Deleted count as edits alongside Modified. This is wider than
            ' CServerGroupSetting.IsEdited, and CSimpleServerGroupInfoList.IsEdited is built on
            ' it.
            Select Case Me.myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Gribgû»
        ''' G[Às¯ÚæªÇ¦®l¾B
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' This is the same rule as CServerGroupSetting.IsError: only OnError and
            ' OnErrorDuplicate count, and the list-level IsError reports True as soon as one entry
            ' does.
            Select Case myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

		''' <summary>
		''' oÏÌõ
		''' </summary>
		''' <returns>True:íÏ¿</returns>
		''' <remarks></remarks>
		Public Function IsDeleted() As Boolean
			' Deleted is the only state counted here. A deleted entry is still reported by
			' IsEdited but not by IsEntry or IsExist.
			Select Case Me.myEditFlag
				Case EEditFlag.Deleted
					Return True
				Case Else
					Return False
			End Select
		End Function


		''' <summary>
		''' oïÊcín(CÓÜÜ±â¦®Å»è)
		''' G[ÜÞB
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function IsExist() As Boolean
			'oãnô
            Return (Me.IsEntry() Or Me.IsError())
		End Function

		''' <summary>
		''' ftHgÌOrb`Ì»è
		''' </summary>
        ''' <param name="strDefaultNo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean
            ' A non-numeric Index or default number returns False instead of letting CInt throw.
            ' This includes Nothing and "".
            If IsNumeric(Me.myIndex) = False Then
                Return False
            End If
            If IsNumeric(strDefaultNo) = False Then
                Return False
            End If

            ' The comparison is numeric, so Index "01" matches default "1". Fractional text is
            ' converted by CInt before comparing.
            If CInt(Me.myIndex) = CInt(strDefaultNo) Then
                Return True
            End If

            Return False
		End Function

		''' <summary>
		''' T[o§éî
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function GetServerGroupConnectSettingType() As ServerGroupConnectSettingType
			' cstType is never assigned. Any string other than the two constants, including
			' Nothing, returns the enum's default value.
			Dim cstType As ServerGroupConnectSettingType
			Select Case Me.myServerGroupConnectSetting
				Case ServerGroupConnectSetting_RoundRobinEnable
					Return ServerGroupConnectSettingType.RoundRobinEnable
				Case ServerGroupConnectSetting_RoundRobinDisable
					Return ServerGroupConnectSettingType.RoundRobinDisable
			End Select
			Return cstType
		End Function

		''' <summary>
		''' àXN[oOìÌtH[e£ÌtH[}bgÉÄXg
		''' ½¾µAô±ÉIO
		''' ·é­íÔÅ«Ü¹ñ
		''' </summary>
		''' <remarks></remarks>
		Public Sub SetDefault()
			' Resets the content fields to the constructor's values and installs a fresh reconnect
			' setting. Index and EditFlag are left untouched, so the entry keeps its position and
			' edit state.
			myEntry = "False"
			myServerGroupName = ""
			myServerSelect1 = ""
			myServerSelect2 = "0"
			myServerGroupConnectSetting = ServerGroupConnectSetting_RoundRobinEnable
			myServerReconnectSetting = New CServerReconnectSetting
            mySynchronizedServer = "0" 'TaskID:29595
        End Sub
#End Region

#Region "TaskID:26530"
        'XML:SynchronizedServer
        ''' <summary>
        ''' øµëÎÛÌðw·éB(TaskID:29595)
        ''' </summary>
        ''' <remarks></remarks>
        Public Property SynchronizedServer() As String
            Get
                Return Me.mySynchronizedServer
            End Get
            Set(ByVal Value As String)
                Me.mySynchronizedServer = Value
            End Set
        End Property
        Private mySynchronizedServer As String
#End Region

    End Class

	'XML:ServerGroupInfoListgp
	''' <summary>
	''' ª­AbgT[o}Xg¡æ¾
	''' </summary>
	''' <remarks></remarks>
	<XmlType(TypeName:="SimpleServerGroupInfoList")> _
	Public Class CSimpleServerGroupInfoList
		Inherits System.Collections.CollectionBase

#Region "RXgN^"
		''' <summary>
		''' RXgN^
		''' </summary>
		Public Sub New()
		End Sub
#End Region

#Region "Preferences"
		''' <summary>
		''' ªÌæ¾ÆÝè
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Default Public Property Item(ByVal index As Integer) As CSimpleServerGroupInfo
			Get
				' List is CollectionBase's IList view. An index outside 0 to Count-1 throws
				' ArgumentOutOfRangeException, and the cast assumes every stored item is a
				' CSimpleServerGroupInfo.
				Return CType(List(index), CSimpleServerGroupInfo)
			End Get
			Set(ByVal Value As CSimpleServerGroupInfo)
				List(index) = Value
			End Set
		End Property

#End Region

#Region "RNVpú"

		''' <summary>
		''' R[N±ß³\bh
		''' </summary>
		''' <param name="value">³ÉRL[·éú¾</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Add(ByVal value As CSimpleServerGroupInfo) As Integer
			' Returns the zero-based position of the new item, as IList.Add does. Duplicates and
			' Nothing are not rejected.
			Return (List.Add(value))
		End Function
		''' <summary>
		''' R[N±ß³\bh
		''' </summary>
		''' <param name="value">¸ÁÄ¢é­ÛÌL[</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function IndexOf(ByVal value As CSimpleServerGroupInfo) As Integer
			Return (List.IndexOf(value))
		End Function
		''' <summary>
		''' R[N±ß³\bh
		''' </summary>
		''' <param name="index">ã¸</param>
		''' <param name="value">L[</param>
		''' <remarks></remarks>
		Public Sub Insert(ByVal index As Integer, ByVal value As CSimpleServerGroupInfo)
			List.Insert(index, value)
		End Sub
		''' <summary>
		''' R[N±ß³\bh
		''' </summary>
		''' <param name="value">íÏ·éL[</param>
		''' <remarks></remarks>
		Public Sub Remove(ByVal value As CSimpleServerGroupInfo)
			' IList.Remove finds the item through Object.Equals. The typed Equals overload in
			' CSimpleServerGroupInfo does not override it, so this removes the same instance
			' rather than an entry with equal values.
			List.Remove(value)
		End Sub
		''' <summary>
		''' R[N±ß³\bh
		''' </summary>
		''' <param name="value">mF·éL[</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Contains(ByVal value As CSimpleServerGroupInfo) As Boolean
			Return (List.Contains(value))
		End Function
#End Region

#Region "R[h³ßÖ\bh"
		''' <summary>
		''' The result holds a Copy of each item in the same order. Changing an entry in the copy
		''' leaves the source list unchanged.
		''' </summary>
		Public Function Copy() As CSimpleServerGroupInfoList
			Dim objTargetInfo As New CSimpleServerGroupInfoList
			For index As Integer = 0 To (Me.Count - 1)
				objTargetInfo.Add(Me.Item(index).Copy)
			Next
			Return objTargetInfo
		End Function
#End Region

#Region "æ¯r"

		''' <summary>
		''' ¯p©Ç¤©Ì»è
		''' </summary>
		''' <param name="objInfo">»è·éæ^Xg</param>
		''' <returns>±¤¾æ</returns>
		''' <remarks>ÊíÜÀÅ¯×éF³ÏÅæIDª³È¢</remarks>
		Public Shadows Function Equals(ByVal objInfo As CSimpleServerGroupInfoList) As Boolean
			' A Nothing argument returns False, and a count mismatch returns False before any item
			' is compared.
			If (objInfo Is Nothing) Then
				Return False
			End If

			If (objInfo.Count <> Me.Count) Then
				Return False
			End If

			For index As Integer = 0 To (Me.Count - 1)
				' The comparison is positional: the same entries in a different order make the
				' lists unequal. Each pair is compared with CSimpleServerGroupInfo's typed Equals,
				' so EditFlag differences are ignored.
				If (objInfo.Item(index).Equals(Me.Item(index)) = False) Then
					Return False
				End If
			Next
			Return True
		End Function
#End Region

#Region "Ç¿çîñðæ¾"
		''' <summary>
		''' Gribgû»
		''' G[ÜÞo^ÚÂv
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function IsError() As Boolean

			' Stops at the first entry in an error state. An empty list returns False.
			For i As Integer = 0 To (Me.Count - 1)
				If (Me.Item(i).IsError()) Then
					Return True
				End If
			Next

			Return False
		End Function

		''' <summary>
		''' GribgÈÇ¤©Bofsvc1ÂÅ]·
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function IsEdited() As Boolean
			' Returns True as soon as any entry is Modified, Appended or Deleted, so a list whose
			' only change is a deletion still counts as edited. An empty list returns False.
			For i As Integer = 0 To (Me.Count - 1)
				If (Me.Item(i).IsEdited()) Then
					Return True
				End If
			Next
			Return False
		End Function

#End Region

	End Class

End Namespace
