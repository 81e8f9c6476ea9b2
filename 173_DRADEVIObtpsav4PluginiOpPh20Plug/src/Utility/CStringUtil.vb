Namespace Utility
''' <summary>
'''     文字列関連のUtilityクラス
''' </summary>
''' <remarks>
''' </remarks>
Public Class CStringUtil


	''' <summary>
	''' 大文字に変換
	''' </summary>
	''' <param name="target">
	''' 変換対象文字列
	''' </param>
	''' <returns>
	''' [String]変換後文字列
	''' </returns>
	''' <remarks>
	'''     文字列を大文字に変換する
	''' </remarks>
	Public Shared Function ConvertToUpper(ByVal target As String) As String
		' Nothing and empty input both give "", so callers never receive Nothing.
		If target Is Nothing OrElse "".Equals(target) Then
			Return ""
		End If
		' ToUpper uses the current culture. Under Turkish, for example, "i" becomes a dotted
		' capital I.
		Return target.ToUpper()
	End Function

End Class
End Namespace
