' Holds the SMB server switch and the SMB protocol choice as texts, with defaults Off and Smb1Only
' set in the constructor. Copy and Equals work on those two texts only. IsSmbServer and
' IsSmbProtocol are Boolean views kept out of XML. Both map to the texts "On" and "Off", and both
' getters replace a Nothing or empty field with "Off" before reading it, so reading them can
' change what Equals and serialization later see.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

	<System.Xml.Serialization.XmlType(TypeName := "SmbServerCommon")> _
	Public Class CSmbServerCommon

		Private mySmbServer As String
		Private mySmbProtocol As String

		''' <summary>
		''' Protocol texts that SmbProtocol holds; nothing in this class checks the field against
		''' them.
		''' </summary>
		Public Const SmbProtocol_Smb1Only As String = "Smb1Only"
		Public Const SmbProtocol_Smb1Smb2 As String = "Smb1Smb2"
		Public Const SmbProtocol_Smb2Only As String = "Smb2Only"
		''' <summary>
		''' Texts the two Boolean views read and write.
		''' </summary>
		Public Const COMMON_ON As String = "On"
		Public Const COMMON_OFF As String = "Off"

		''' <summary>
		''' SMBサーバー
		''' </summary>
		''' <value></value>
		''' <remarks></remarks>
		Public Property SmbServer() As String
			Get
				Return mySmbServer
			End Get
			Set(ByVal Value As String)
				mySmbServer = Value
			End Set
		End Property

		''' <summary>
        ''' SMBプロトコル
		''' </summary>
		''' <value></value>
		''' <remarks></remarks>
		Public Property SmbProtocol() As String
			Get
				Return mySmbProtocol
			End Get
			Set(ByVal Value As String)
				mySmbProtocol = Value
			End Set
		End Property

		''' <summary>
		''' デフォルトコンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
			' Default state: server off, SMB1 only.
			mySmbServer = COMMON_OFF
            mySmbProtocol = SmbProtocol_Smb1Only
		End Sub

		''' <summary>
		''' オブジェクトをコピーする
		''' </summary>
		''' <returns>コピーされたオブジェクト</returns>
		''' <remarks></remarks>
		Public Function Copy() As CSmbServerCommon
			'---コピー先の生成
			Dim retInfo As New CSmbServerCommon
			'---プロパティのコピー
			With retInfo
				.SmbServer = Me.SmbServer
				.SmbProtocol = Me.SmbProtocol
			End With
			Return retInfo
		End Function

		''' <summary>
		''' メンバを比較する
		''' </summary>
		''' <param name="objInfo">比較するオブジェクト</param>
		''' <returns>true:等しい false:異なる</returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As CSmbServerCommon) As Boolean
			'---すべてのプロパティの比較
			With objInfo
				' Each comparison is ordinal and case-sensitive. A Nothing argument, or a field
				' set to Nothing here, throws NullReferenceException.
				If Me.SmbServer.Equals(.SmbServer) = False Then
					Return False
				End If

				If Me.SmbProtocol.Equals(.SmbProtocol) = False Then
					Return False
				End If
			End With
			Return True
		End Function

		''' <summary>
		''' SMBサーバー
		''' </summary>
		''' <value></value>
		''' <remarks></remarks>
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsSmbServer() As Boolean
			Get
				' With VB string "=", Nothing compares equal to "", so this test also covers the
				' empty case. The getter writes "Off" back into the field.
				If mySmbServer = Nothing OrElse mySmbServer.Length = 0 Then
					mySmbServer = COMMON_OFF
				End If
				' Only the exact text "On" gives True; "on" or any other text gives False.
				If mySmbServer.Equals(COMMON_ON) Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal Value As Boolean)
				If Value = True Then
					mySmbServer = COMMON_ON
				Else
					mySmbServer = COMMON_OFF
				End If
			End Set
		End Property

		''' <summary>
		''' SMBプロトコル
		''' </summary>
		''' <value></value>
		''' <remarks></remarks>
		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsSmbProtocol() As Boolean
			Get
				' Same normalizing as IsSmbServer, but it writes "Off" into the protocol field.
				If mySmbProtocol = Nothing OrElse mySmbProtocol.Length = 0 Then
					mySmbProtocol = COMMON_OFF
				End If
				' This compares the protocol text with "On", so any of the three protocol
				' constants reads as False.
				If mySmbProtocol.Equals(COMMON_ON) Then
					Return True
				Else
					Return False
				End If
			End Get
			Set(ByVal Value As Boolean)
				' The setter overwrites SmbProtocol with "On" or "Off", which replaces whatever
				' protocol constant it held.
				If Value = True Then
					mySmbProtocol = COMMON_ON
				Else
					mySmbProtocol = COMMON_OFF
				End If
			End Set
		End Property

	End Class

End Namespace
