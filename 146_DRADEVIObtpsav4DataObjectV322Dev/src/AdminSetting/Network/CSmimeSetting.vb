' Holds the S/MIME part of a network admin setting as XML-serializable strings, with a second
' Boolean view of each on/off switch. Each switch is stored as "On" or "Off" in a private field.
' The string property carries that field to the XML, and the matching Is* property, marked
' XmlIgnore, reads and writes the same field as a Boolean. Copy builds a new instance field by
' field, and Equals compares the same fields in the same order, so any field added later must be
' added to both.
Imports Microsoft.VisualBasic
Imports System
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.Parameter


Namespace AdminSetting.Network
	''' <summary>SMIME SETTING</summary>
	<XmlType(TypeName:="Smime")> _
	Public Class CSmimeSetting
		''' <summary>S/MIME</summary>
		Private myCondition As String = "Off"
		''' <summary>S/MIME</summary>
		Private myEnable As String = "Off"
		''' <summary>デジタル署名</summary>
		Private mySignature As String = Signature_NotSign
		''' <summary>共通鍵暗号方式</summary>
		Private myEncryption As String = Encryption_3DES
		''' <summary>信頼できない証明書のメールを送信する</summary>
		Private myUntrustedMail As String = "Off"
		''' <summary>送信者の公開鍵の自動取得</summary>
		Private myAutomaticObtain As String = "Off"
		''' <summary>送信アドレスを機器の操作パネルに表示する</summary>
		Private myPrintInfomation As String = "Off"
		''' <summary>検証強度の設定</summary>
        Private myVerificationStrength As New Network.Parameter.CVerificationStrength()

		''' <summary>
		''' Values meant for Signature; the property setter stores any string, so these constants
		''' are the names callers should pass.
		''' </summary>
		Public Const Signature_NotSign As String = "NotSign"
		Public Const Signature_Sign As String = "Sign"
		Public Const Signature_SelectWhenSending As String = "SelectWhenSending"

		''' <summary>
		''' Values meant for Encryption, which Equals compares case-sensitively, so "aes_128" would
		''' not count as equal to AES_128.
		''' </summary>
		Public Const Encryption_RC2_40 As String = "RC2_40"
		Public Const Encryption_RC2_64 As String = "RC2_64"
		Public Const Encryption_RC2_128 As String = "RC2_128"
		Public Const Encryption_DES As String = "DES"
		Public Const Encryption_3DES As String = "3DES"
		Public Const Encryption_AES_128 As String = "AES_128"
		Public Const Encryption_AES_192 As String = "AES_192"
		Public Const Encryption_AES_256 As String = "AES_256"

		''' <summary>[S/MIME]-[有効]の設定</summary>
		Public Property Condition() As String
			Get
				Return Me.myCondition
			End Get
			Set(ByVal Value As String)
				Me.myCondition = Value
			End Set
		End Property

		Public Property Enable() As String
			Get
				Return Me.myEnable
			End Get
			Set(ByVal Value As String)
				Me.myEnable = Value
			End Set
		End Property

		Public Property Signature() As String
			Get
				Return Me.mySignature
			End Get
			Set(ByVal Value As String)
				Me.mySignature = Value
			End Set
		End Property

		Public Property Encryption() As String
			Get
				Return Me.myEncryption
			End Get
			Set(ByVal Value As String)
				Me.myEncryption = Value
			End Set
		End Property

		''' <summary>[信頼できない証明書のメールを送信する]を取得または設定します。</summary>
		Public Property UntrustedMail() As String
			Get
				Return Me.myUntrustedMail
			End Get
			Set(ByVal Value As String)
				Me.myUntrustedMail = Value
			End Set
		End Property

		''' <summary>[送信者の公開鍵の自動取得]の設定</summary>
		Public Property AutomaticObtain() As String
			Get
				Return Me.myAutomaticObtain
			End Get
			Set(ByVal Value As String)
				Me.myAutomaticObtain = Value
			End Set
		End Property

		''' <summary>[送信アドレスを機器の操作パネルに表示する]の設定</summary>
		Public Property PrintInfomation() As String
			Get
				Return Me.myPrintInfomation
			End Get
			Set(ByVal Value As String)
				Me.myPrintInfomation = Value
			End Set
		End Property

		''' <summary>[検証強度]の設定</summary>
		Public Property VerificationStrength() As Network.Parameter.CVerificationStrength
			Get
				Return Me.myVerificationStrength
			End Get
			Set(ByVal Value As Network.Parameter.CVerificationStrength)
				Me.myVerificationStrength = Value
			End Set
		End Property

		''' <summary>
		''' Strings are immutable, so assigning them directly shares nothing that can change;
		''' VerificationStrength is the only reference-type member, and it goes through its own Copy
		''' instead of handing the new instance the same object.
		''' </summary>
		Public Function Copy() As CSmimeSetting
			Dim myObject As New CSmimeSetting()
			With myObject
				.Condition = Me.Condition
				.Enable = Me.Enable
				.Signature = Me.Signature
				.Encryption = Me.Encryption
				.UntrustedMail = Me.UntrustedMail
				.AutomaticObtain = Me.AutomaticObtain
				.PrintInfomation = Me.PrintInfomation
				.VerificationStrength = Me.VerificationStrength.Copy()
			End With
			Return myObject
		End Function

		''' <summary>
		''' This is an overload taking CSmimeSetting, not an override of Object.Equals, so it is
		''' chosen only when the argument is statically typed as CSmimeSetting. String.Equals here
		''' is ordinal and case-sensitive. objInfo and this instance's string fields must not be
		''' Nothing, or a NullReferenceException is thrown. The first differing field returns False.
		''' </summary>
		Public Function Equals(ByVal objInfo As CSmimeSetting) As Boolean
			Dim _objInfo As CSmimeSetting = objInfo
			If Not Me.Condition.Equals(_objInfo.Condition) Then
				Return False
			ElseIf Not Me.Enable.Equals(_objInfo.Enable) Then
				Return False
			ElseIf Not Me.Signature.Equals(_objInfo.Signature) Then
				Return False
			ElseIf Not Me.Encryption.Equals(_objInfo.Encryption) Then
				Return False
			ElseIf Not Me.UntrustedMail.Equals(_objInfo.UntrustedMail) Then
				Return False
			ElseIf Not Me.AutomaticObtain.Equals(_objInfo.AutomaticObtain) Then
				Return False
			ElseIf Not Me.PrintInfomation.Equals(_objInfo.PrintInfomation) Then
				Return False
			ElseIf Not Me.VerificationStrength.Equals(_objInfo.VerificationStrength) Then
				Return False
			End If
			' Clears only the local alias; the caller's reference is unaffected.
			_objInfo = Nothing
			Return True
		End Function

		''' <summary>
		''' XmlIgnore keeps this Boolean view out of the XML, so only Condition carries the value.
		''' </summary>
		<XmlIgnore()> _
		Public Property IsCondition() As Boolean
			Get
				' Only the exact string "Off" reads as False, and every other value reads as True.
				' Example: if the XML supplied "OFF" or "", IsCondition returns True.
				If Me.myCondition = "Off" Then
					Return False
				End If
				Return True
			End Get
			Set(ByVal Value As Boolean)
				' Writing stores exactly "On" or "Off", so setting a Boolean replaces any other
				' spelling that was read from the XML.
				If Value Then Me.myCondition = "On" Else Me.myCondition = "Off"
			End Set
		End Property

		<XmlIgnore()> _
		Public Property IsEnable() As Boolean
			Get
				If Me.myEnable = "Off" Then
					Return False
				End If
				Return True
			End Get
			Set(ByVal Value As Boolean)
				If Value Then Me.myEnable = "On" Else Me.myEnable = "Off"
			End Set
		End Property

		<XmlIgnore()> _
		Public Property IsUntrustedMail() As Boolean
			Get
				If Me.myUntrustedMail = "Off" Then
					Return False
				End If
				Return True
			End Get
			Set(ByVal Value As Boolean)
				If Value Then Me.myUntrustedMail = "On" Else Me.myUntrustedMail = "Off"
			End Set
		End Property

		<XmlIgnore()> _
		Public Property IsAutomaticObtain() As Boolean
			Get
				If Me.myAutomaticObtain = "Off" Then
					Return False
				End If
				Return True
			End Get
			Set(ByVal Value As Boolean)
				If Value Then Me.myAutomaticObtain = "On" Else Me.myAutomaticObtain = "Off"
			End Set
		End Property

		<XmlIgnore()> _
		Public Property IsPrintInfomation() As Boolean
			Get
				If Me.myPrintInfomation = "Off" Then
					Return False
				End If
				Return True
			End Get
			Set(ByVal Value As Boolean)
				If Value Then Me.myPrintInfomation = "On" Else Me.myPrintInfomation = "Off"
			End Set
		End Property

	End Class
End Namespace
