Namespace Common

	''' <summary>
	''' 列挙定数定義
	''' </summary>
	Partial Public Class CEnumDefine

		''' <summary>
		''' トラックタイプ
		''' </summary>
		Public Enum TrackType
			TrackName
			TrackID
		End Enum

		''' <summary>
		''' 認証サーバータイプ
		''' </summary>
		Public Enum AuthServerType
			''' <summary>
			''' WhatIsMyServerType maps each server type name in CAuthenticationServerInfo onto one
			''' of these members.
			''' </summary>
			ActiveDirectory
			Ntlm
			Ntlmv2
			Nds
			Ldap
			NdsOverTcpIp
		End Enum

	End Class
End Namespace
