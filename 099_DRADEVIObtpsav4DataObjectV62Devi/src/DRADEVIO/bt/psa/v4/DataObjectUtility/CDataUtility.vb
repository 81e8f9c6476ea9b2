' Looks up a value in a nested data object by a dotted property path, and turns text into Base64,
' either by reading it as pairs of hex digits or by taking its ASCII bytes. GetValueByPath
' resolves one path segment per call through reflection and recurses on the rest of the path. Each
' Convert method hands its input to a byte-array helper and passes the bytes to
' Convert.ToBase64String. GetValueByPath and both Convert methods catch every exception and return
' an empty string, so a failed lookup looks the same to a caller as an empty value.
#Region "Option"
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device
#End Region
Namespace Global.DRADEVIO.bt.psa.v4.DataObjectUtility
	''' <summary>データオブジェクト操作Utility</summary>
	''' <remarks>
	''' データオブジェクトの操作を行うクラス。<para/>
	''' データオブジェクトの値の取得、変換などを行う。
	''' </remarks>
	Public Class CDataUtility

#Region "Method"

		''' <summary>指定パスのdataObjectに設定されている値を取得する</summary>
		''' <param name="target">取得対象のオブジェクト</param>
		''' <param name="path">値を設定したいオブジェクトのパス</param>
		''' <returns>取得した値</returns>
		Public Shared Function GetValueByPath(ByVal target As Object, ByVal path As String) As String
			'パスに.が含まれているかチェック
			Dim dotIndex As Integer

			'パスに.が含まれている場合、'.'に当たるメンバーの型名を取得する
			dotIndex = path.IndexOf(".")
			' With no dot the whole path is one property name, such as "Name". With "Device.Name",
			' only "Device" is looked up in this call and "Name" is left for the recursive call.
			Dim property_name As String
			If dotIndex = -1 Then
				property_name = path
			Else
				'property_nameに.までの文字列を代入
				property_name = path.Substring(0, dotIndex)
			End If

			'.以前の部分をリフレクションで対象メンバーへのMemberInforを取得する
			Try
				Dim target_type As Type
				Dim pi As System.Reflection.PropertyInfo
				Dim tmp As Object

				'ターゲットの型を取得する
				target_type = target.GetType()
				' GetProperty matches a public property by exact, case-sensitive name. If no
				' property matches, it returns Nothing and the GetValue call below throws, which
				' the Catch turns into an empty string. A Nothing target fails the same way at
				' GetType.
				pi = target_type.GetProperty(property_name)

				'MemberInfoで指定された子オブジェクトのインスタンスを取得する
				tmp = pi.GetValue(target, Nothing)

				' A Nothing value ends the walk with an empty string, even if segments remain. A
				' String-typed property, or the last segment, is returned as text through
				' Convert.ToString. So for "Name.Length", where Name is a String, the ".Length"
				' part is ignored and the name itself is returned.
				If tmp Is Nothing Then
					Return ""
				ElseIf pi.PropertyType.Name.Equals("String") OrElse dotIndex = -1 Then
					'プロパティの型がStringなら値を取得
					Return System.Convert.ToString(tmp)
				Else
					'再帰的にデータオブジェクトから値を取得する
					Dim sub_path As String = path.Substring(dotIndex + 1)
					' The last segment was handled above, so the child object is searched
					' for the rest of the path.
					Return GetValueByPath(tmp, sub_path)
				End If
			Catch e As Exception
			End Try
			' Reached only after an exception is caught above. The caller gets the same empty
			' string as for a Nothing property value.
			Return ""

		End Function

		''' <summary>バイナリデータ（16進数）をMimeData（Base64）に変換する。</summary>
		''' <param name="source">バイナリデータ（16進数変換後の文字列）</param>
		''' <returns>変換後のバイナリデータ（Base64文字列）。<para/>
		''' ただし変換に失敗した場合は空文字列を返す。</returns>
		''' <remarks>指定したデータのみをBase64へ変換を行い、その値をリターンする。</remarks>
		Public Shared Function ConvertHexDataToMimeData(ByVal source As String) As String

			'一度Byte配列に格納し直してからBase64に変換
			Try
				'Byte配列に格納し直す
				Dim sourceByte As Byte() = hexStringToByteArray(source)
				'Base64に変換
				Return System.Convert.ToBase64String(sourceByte)
			Catch ex As Exception
			End Try

			' Reached when source is Nothing, contains a pair that is not hex, or has odd length.
			' For odd length the helper returns Nothing and ToBase64String throws on it. For
			' example, "0A1F" encodes to "Ch8=", but "0A1" ends here.
			Return ""

		End Function

		''' <summary>16進文字列からByteの配列に変換</summary>
		''' <param name="hexString">16進数文字列</param>
		Public Shared Function hexStringToByteArray(ByVal hexString As String) As Byte()

			' An odd count of characters cannot form whole bytes, so the method returns Nothing
			' instead of throwing. Direct callers must check for Nothing.
			If hexString.Length Mod 2 <> 0 Then
				Return Nothing
			End If

			' The length is even at this point, so halving it is exact. "0A1F" gives 2 bytes, and
			' an empty string gives a zero-length array, which encodes to an empty Base64 string.
			Dim resultLength As Integer = System.Convert.ToInt32(hexString.Length / 2)
			Dim result(resultLength - 1) As Byte

			Dim i As Integer
			For i = 0 To resultLength - 1
				' Byte i comes from the two characters starting at 2*i. AllowHexSpecifier accepts
				' upper or lower case digits with no "0x" prefix. Any other character throws
				' FormatException, which this method does not catch. "0A1F" yields 0x0A and then
				' 0x1F.
				result(i) = Byte.Parse(hexString.Substring(i * 2, 2), System.Globalization.NumberStyles.AllowHexSpecifier)
			Next

			Return result
		End Function

		''' <summary>バイナリデータ（文字列）をMimeData（Base64）に変換する。</summary>
		''' <param name="source">バイナリデータ（文字列）</param>
		''' <returns>変換後のバイナリデータ（Base64文字列）。<para/>
		''' ただし変換に失敗した場合は空文字列を返す。</returns>
		''' <remarks>指定したデータのみをBase64へ変換を行い、その値をリターンする。</remarks>
		Public Shared Function ConvertDataToMimeData(ByVal source As String) As String

			'一度Byte配列に格納し直してからBase64に変換
			Try
				'Byte配列に格納し直す
				Dim sourceByte As Byte() = StringToByteArray(source)
				'Base64に変換
				Return System.Convert.ToBase64String(sourceByte)
			Catch ex As Exception
			End Try

			' Reached only when source is Nothing, because Trim then throws. Any other string
			' encodes, and an empty string gives an empty result. Leading and trailing white space
			' is dropped first, so " AB " and "AB" both give the bytes 0x41 0x42, which encode as
			' "QUI=".
			Return ""

		End Function

		'文字列をバイト配列に変換する
		Private Shared Function StringToByteArray(ByVal smplString As String) As Byte()
			'文字列のトリム
			smplString = smplString.Trim()

			'文字列バイト数をデータ格納用バイト数に設定
			Dim myByteArray() As Byte
			Dim intDataLen As Integer = System.Convert.ToInt32(smplString.Length)
			ReDim myByteArray(intDataLen - 1)

			'文字列をバイト配列に変換する
			myByteArray = System.Text.Encoding.ASCII.GetBytes(smplString)

			' The bytes come from ASCII encoding of the trimmed text, one byte per character.
			' Characters above 127 become the byte for '?', so non-ASCII input cannot be recovered
			' from the Base64 result.
			Return myByteArray
		End Function

#End Region

	End Class

End Namespace
