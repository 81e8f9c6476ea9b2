' Decides whether a system OID string names a SolRom model by comparing it against sixteen fixed
' OIDs, arranged in four groups of four. Each comparison is against the whole string, so extra
' spaces or a trailing ".0" do not match. In VB, Nothing compares equal to an empty string, so it
' returns False rather than raising an error.
Imports System.Runtime.InteropServices

Namespace UtilityPublic
''' <summary>
'''  SolRom機種定数定義クラス
''' </summary>
''' <remarks></remarks>
Public Class CSolRom

	''' <summary>
	'''     SolRom機種一覧和エラーの判定処理を行う。
	''' </summary>
	''' <param name="sSysOID">
	'''     SolRom対応するOID文字列を渡す。
	''' </param>
	''' <returns>
	'''     sysOID Solrom機種OIDのときにTrueを返す。
	''' </returns>
	''' <remarks>
	'''     SolRomの機種のOIDのときにTrueを返す。
	'''     引数エラーの場合にFalseを返す。
	'''     Null文字の場合にFalseを返す。
	''' </remarks>
	Public Overloads Shared Function IsSolRom(ByVal sSysOID As String) As Boolean

		'SolRom機種ならTRUEを返す

		'blue level 1
		If sSysOID = "1.3.6.1.4.1.18334.1.1.1.2.1.37.1.2" _
				Or sSysOID = "1.3.6.1.4.1.18334.1.1.1.2.1.37.2.2" _
				Or sSysOID = "1.3.6.1.4.1.18334.1.1.1.2.1.37.3.2" _
				Or sSysOID = "1.3.6.1.4.1.18334.1.1.1.2.1.37.4.2" Then

			' Or evaluates all four comparisons, but the result equals that of an OrElse chain.
			' The first group that matches returns at once.
			Return True

		End If

		'blue level 2
		If sSysOID = "1.3.6.1.4.1.18334.1.1.1.2.1.38.1.2" _
				Or sSysOID = "1.3.6.1.4.1.18334.1.1.1.2.1.38.2.2" _
				Or sSysOID = "1.3.6.1.4.1.18334.1.1.1.2.1.38.3.2" _
				Or sSysOID = "1.3.6.1.4.1.18334.1.1.1.2.1.38.4.2" Then

			Return True

		End If

		'cyan level 1
		If sSysOID = "1.3.6.1.4.1.18334.1.2.1.2.1.37.1.2" _
				Or sSysOID = "1.3.6.1.4.1.18334.1.2.1.2.1.37.2.2" _
				Or sSysOID = "1.3.6.1.4.1.18334.1.2.1.2.1.37.3.2" _
				Or sSysOID = "1.3.6.1.4.1.18334.1.2.1.2.1.37.4.2" Then

			Return True

		End If

		'cyan level 2
		If sSysOID = "1.3.6.1.4.1.18334.1.2.1.2.1.38.1.2" _
				Or sSysOID = "1.3.6.1.4.1.18334.1.2.1.2.1.38.2.2" _
				Or sSysOID = "1.3.6.1.4.1.18334.1.2.1.2.1.38.3.2" _
				Or sSysOID = "1.3.6.1.4.1.18334.1.2.1.2.1.38.4.2" Then

			Return True

		End If

		' Any other string, including an empty one, reaches this line.
		Return False

	End Function
End Class
End Namespace
