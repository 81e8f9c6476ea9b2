' Holds one group of scan settings as text fields for XML serialization and adds Boolean views,
' marked XmlIgnore, for code that works with flags. Two text conventions coexist: Enable and
' NtlmUserAuthentication hold Boolean.ToString text such as "False", while DfsSetting,
' AuthInfoQuotation and AuthInfoRegister hold the On and Off constants. Copy and Equals walk the
' same seven fields, so a new field belongs in both.
Option Strict On
Option Explicit On

Namespace AdminSetting.Network.Parameter
	<System.Xml.Serialization.XmlType(TypeName := "ScanFunction")> _
	Public Class CScanFunction
		Private myEnable As String
		Private myNtlmSetting As String
		Private myNtlmUserAuthentication As String
		Private myDfsSetting As String
		Private myDefaultDomainName As String
		Private myAuthInfoQuotation As String
		Private myAuthInfoRegister As String

		''' <summary>
		''' Text values for the three switch fields; the Is properties compare against COMMON_ON
		''' exactly, so case matters.
		''' </summary>
		Public Const COMMON_ON As String = "On"
		Public Const COMMON_OFF As String = "Off"

		Public Const Mode_V1    As String = "V1"
		Public Const Mode_V2    As String = "V2"
		Public Const Mode_V1V2  As String = "V1V2"
        Public Const Mode_Kerberos As String = "Kerberos"
        Public Const Mode_KerberosV1V2 As String = "KerberosV1V2"

		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				myEnable = Value
			End Set
		End Property

		Public Property NtlmSetting() As String
			Get
				Return myNtlmSetting
			End Get
			Set(ByVal Value As String)
				myNtlmSetting = Value
			End Set
		End Property

		Public Property NtlmUserAuthentication() As String
			Get
				Return myNtlmUserAuthentication
			End Get
			Set(ByVal Value As String)
				myNtlmUserAuthentication = Value
			End Set
		End Property

		Public Property DfsSetting() As String
			Get
				Return myDfsSetting
			End Get
			Set(ByVal Value As String)
				myDfsSetting = Value
			End Set
		End Property

		Public Property DefaultDomainName() As String
			Get
				Return myDefaultDomainName
			End Get
			Set(ByVal Value As String)
				myDefaultDomainName = Value
			End Set
		End Property

		Public Property AuthInfoQuotation() As String
			Get
				Return myAuthInfoQuotation
			End Get
			Set(ByVal Value As String)
				myAuthInfoQuotation = Value
			End Set
		End Property

		Public Property AuthInfoRegister() As String
			Get
				Return myAuthInfoRegister
			End Get
			Set(ByVal Value As String)
				myAuthInfoRegister = Value
			End Set
		End Property

		''' <summary>
		''' Gives every field a non-Nothing value, which Equals depends on because it calls Equals
		''' on each of this object's fields.
		''' </summary>
		Public Sub New()
			myEnable = "False"
			myNtlmSetting = Mode_V1
			myNtlmUserAuthentication = False.ToString
			myDfsSetting = COMMON_OFF
			myDefaultDomainName = "DOMAIN"
			myAuthInfoQuotation = COMMON_OFF
			myAuthInfoRegister = COMMON_OFF
		End Sub

		''' <summary>
		''' Builds a fresh instance and assigns each field through its property; strings are
		''' immutable, so the copy shares no changeable state with the source.
		''' </summary>
		Public Function Copy() As CScanFunction
			Dim retInfo As New CScanFunction
			With retInfo
				.Enable = Me.Enable
				.NtlmSetting = Me.NtlmSetting
				.NtlmUserAuthentication = Me.NtlmUserAuthentication
				.DfsSetting = Me.DfsSetting
				.DefaultDomainName = Me.DefaultDomainName
				.AuthInfoQuotation = Me.AuthInfoQuotation
				.AuthInfoRegister = Me.AuthInfoRegister
			End With
			Return retInfo
		End Function

		''' <summary>
		''' Compares the seven fields in order with ordinal, case-sensitive String.Equals and stops
		''' at the first mismatch; objInfo and every field of this object must be non-Nothing.
		''' </summary>
		Public Function Equals(ByVal objInfo As CScanFunction) As Boolean
			With objInfo
				If Me.Enable.Equals(.Enable) = False Then
					Return False
				End If
				If Me.NtlmSetting.Equals(.NtlmSetting) = False Then
					Return False
				End If
				If Me.NtlmUserAuthentication.Equals(.NtlmUserAuthentication) = False Then
					Return False
				End If
				If Me.DfsSetting.Equals(.DfsSetting) = False Then
					Return False
				End If
				If Me.DefaultDomainName.Equals(.DefaultDomainName) = False Then
					Return False
				End If
				If Me.AuthInfoQuotation.Equals(.AuthInfoQuotation) = False Then
					Return False
				End If
				If Me.AuthInfoRegister.Equals(.AuthInfoRegister) = False Then
					Return False
				End If
			End With

			Return True
		End Function

		''' <summary>
		''' Parses Enable with CBool, so "True" or "false" convert, while "On" or an empty string
		''' raise InvalidCastException; the setter writes "True" or "False".
		''' </summary>
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsEnable() As Boolean
			Get
				Return CBool(myEnable)
			End Get
			Set(ByVal value As Boolean)
				myEnable = value.ToString
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsNtlmUserAuthentication() As Boolean
			Get
				Return CBool(myNtlmUserAuthentication)
			End Get
			Set(ByVal value As Boolean)
				myNtlmUserAuthentication = value.ToString
			End Set
		End Property

		''' <summary>
		''' Only the exact text On gives True; any other value, such as "on" or "V1", gives False.
		''' </summary>
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsDfsSetting() As Boolean
			Get
				' Reading changes state: a Nothing or empty DfsSetting is rewritten to Off, so a
				' later Equals sees Off instead of the empty string.
				If myDfsSetting Is Nothing OrElse myDfsSetting.Length = 0 Then
					myDfsSetting = COMMON_OFF
				End If
				If myDfsSetting.Equals(COMMON_ON) Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal value As Boolean)
				If value Then
					myDfsSetting = COMMON_ON
				Else
					myDfsSetting = COMMON_OFF
				End If
			End Set
		End Property

		''' <summary>
		''' Same On/Off mapping as IsDfsSetting, applied to AuthInfoQuotation, including the rewrite
		''' of an empty value to Off on read.
		''' </summary>
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsAuthInfoQuotation() As Boolean
			Get
				If myAuthInfoQuotation Is Nothing OrElse myAuthInfoQuotation.Length = 0 Then
					myAuthInfoQuotation = COMMON_OFF
				End If
				If myAuthInfoQuotation.Equals(COMMON_ON) Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal value As Boolean)
				If value Then
					myAuthInfoQuotation = COMMON_ON
				Else
					myAuthInfoQuotation = COMMON_OFF
				End If
			End Set
		End Property

		''' <summary>
		''' Same mapping for AuthInfoRegister; for example an empty value reads as False and is left
		''' holding Off.
		''' </summary>
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsAuthInfoRegister() As Boolean
			Get
				If myAuthInfoRegister Is Nothing OrElse myAuthInfoRegister.Length = 0 Then
					myAuthInfoRegister = COMMON_OFF
				End If
				If myAuthInfoRegister.Equals(COMMON_ON) Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal value As Boolean)
				If value Then
					myAuthInfoRegister = COMMON_ON
				Else
					myAuthInfoRegister = COMMON_OFF
				End If
			End Set
		End Property

	End Class
End Namespace
