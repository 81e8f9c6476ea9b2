' Holds the permanent security settings, mostly as strings: a security level, an Hdd password, an
' overwrite-erase mode, an admin-setting level and two Boolean-like values stored as the text
' "True" or "False", plus a temporary-overwrite block. Copy and Equals follow the same
' member-by-member pattern as the other setting classes, while the helper members read the strings
' as Booleans. IsHddEncipher is marked XmlIgnore and reads and writes the same field as
' HddEncipher, so only the string form is serialized.
#Region " Import Namespace "

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter

#End Region


Namespace AdminSetting.Permanent

	<XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent")> _
	Public Class CSecurity

		Private mySecurityLevel As String = SecurityLevel_None
		Private myHddPassword As String = ""
		''' <summary>
		''' Starts as the literal "Mode1", which has no constant here; the two Boolean-like fields
		''' start as CStr(False), which is "False".
		''' </summary>
		Private myHddOverwriteErase As String = "Mode1"
		Private myHddTemporaryOverwrite As CHddTemporaryOverwrite = New CHddTemporaryOverwrite
		Private myAdminSettingLevel As String = AdminSettingLevel_None
		Private myPasswordAgreement As String = CStr(False)
		Private myHddEncipher As String = CStr(False)
#Region " Consts "
		Public Const SecurityLevel_None As String = "None"
		Public Const SecurityLevel_High As String = "High"
		Public Const AdminSettingLevel_None As String = "None"
		Public Const AdminSettingLevel_Level1 As String = "Level1"
		Public Const AdminSettingLevel_Level12 As String = "Level12"
#End Region

		Public Property SecurityLevel() As String
			Get
				Return mySecurityLevel
			End Get
			Set(ByVal Value As String)

				mySecurityLevel = Value
			End Set
		End Property

		Public Property HddPassword() As String
			Get
				Return myHddPassword
			End Get
			Set(ByVal Value As String)

				myHddPassword = Value
			End Set
		End Property

		Public Property HddOverwriteErase() As String
			Get
				Return myHddOverwriteErase
			End Get
			Set(ByVal Value As String)

				myHddOverwriteErase = Value
			End Set
		End Property

		Public Property HddTemporaryOverwrite() As CHddTemporaryOverwrite
			Get
				Return myHddTemporaryOverwrite
			End Get
			Set(ByVal Value As CHddTemporaryOverwrite)

				myHddTemporaryOverwrite = Value
			End Set
		End Property

		Public Property AdminSettingLevel() As String
			Get
				Return myAdminSettingLevel
			End Get
			Set(ByVal Value As String)

				myAdminSettingLevel = Value
			End Set
		End Property

		Public Property PasswordAgreement() As String
			Get
				Return myPasswordAgreement
			End Get
			Set(ByVal Value As String)

				myPasswordAgreement = Value
			End Set
		End Property

		Public Property HddEncipher() As String
			Get
				Return myHddEncipher
			End Get
			Set(ByVal Value As String)

				myHddEncipher = Value
			End Set
		End Property


		''' <summary>
		''' Every string, the password included, goes to the copy unchanged; only the
		''' temporary-overwrite block is copied through its own Copy.
		''' </summary>
		Public Function Copy() As CSecurity

			Dim objCopy, objTemp As CSecurity
			objCopy = New CSecurity
			objTemp = objCopy
			With objTemp

				.SecurityLevel = SecurityLevel
				.HddPassword = HddPassword
				.HddOverwriteErase = HddOverwriteErase
				.HddTemporaryOverwrite = HddTemporaryOverwrite.Copy
				.AdminSettingLevel = AdminSettingLevel
				.PasswordAgreement = PasswordAgreement
				.HddEncipher = HddEncipher
			End With
			objTemp = Nothing
			Return objCopy
		End Function

		''' <summary>
		''' A null argument throws NullReferenceException; all string compares are ordinal, so
		''' "false" and "False" in PasswordAgreement count as a difference.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CSecurity) As Boolean

			Dim objTarget As CSecurity = objInfo
			If (Not Me.SecurityLevel.Equals(objTarget.SecurityLevel)) Then
				Return (False)

			ElseIf (Not Me.HddPassword.Equals(objTarget.HddPassword)) Then
				Return (False)

			ElseIf (Not Me.HddOverwriteErase.Equals(objTarget.HddOverwriteErase)) Then
				Return (False)

			ElseIf (Not Me.HddTemporaryOverwrite.Equals(objTarget.HddTemporaryOverwrite)) Then
				Return (False)

			ElseIf (Not Me.AdminSettingLevel.Equals(objTarget.AdminSettingLevel)) Then
				Return (False)

			ElseIf (Not Me.PasswordAgreement.Equals(objTarget.PasswordAgreement)) Then
				Return (False)

			ElseIf (Not Me.HddEncipher.Equals(objTarget.HddEncipher)) Then
				Return (False)
			Else
				objTarget = Nothing
				Return (True)
			End If
		End Function

		''' <summary>
		''' Treats every value other than exactly "None" as high: "High" returns True, but so do "",
		''' "none" and Nothing, because the constant's Equals returns False for each.
		''' </summary>
		Public Function IsSerurityLevelHigh() As Boolean
			If SecurityLevel_None.Equals(mySecurityLevel) Then
				Return False
			Else
				Return True
			End If
		End Function

		Public Function IsPasswordAgreement() As Boolean
			' Only the exact text "True" (Boolean.TrueString) gives True; "true", "1" or an empty
			' string give False, unlike IsHddEncipher, which parses the text.
			If Boolean.TrueString.Equals(myPasswordAgreement) Then
				Return True
			Else
				Return False
			End If
		End Function

		<XmlIgnore()> _
		Public Property IsHddEncipher() As Boolean
			Set(ByVal Value As Boolean)
				myHddEncipher = CStr(Value)
			End Set
			Get
				' CBool accepts "True" or "False" in any case and numeric text such as "1"; other
				' text, including an empty string, throws InvalidCastException.
				Return CBool(myHddEncipher)
			End Get
		End Property
    End Class
    
End Namespace
