' Offers shared helpers for data objects: reading a property value by a dot-separated path through
' reflection, and turning a hexadecimal string into bytes and then Base64 text. Failures in
' GetValueByPath and in the Base64 conversion surface as an empty string rather than an exception.
' GetValueByPath also writes the error and the path to the debug output.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device
Imports System.Reflection

Namespace Global.DRADEVIO.bt.psa.v4.DataObjectUtility

	''' <summary>
	''' データオブジェクト操作クラス
	''' </summary>
	Public Class CDataUtility

		''' <summary>
		''' 指定のオブジェクトの値を取得する
		''' </summary>
		''' <param name="target">対象オブジェクト</param>
		''' <param name="path">対象オブジェクトへのパス</param>
		Public Shared Function GetValueByPath(ByVal target As Object, ByVal path As String) As String
			Dim tokenStartIndex As Integer
			' Only the first segment is resolved here; for "A.B.C" propertyName is "A", and the
			' rest, "B.C", is passed to the recursive call on A's value.
			tokenStartIndex = path.IndexOf(".")
			Dim propertyName As String
			If tokenStartIndex = -1 Then
				propertyName = path
			Else
				propertyName = path.Substring(0, tokenStartIndex)
			End If
			Try
				Dim t As Type = target.GetType
				' An unknown name or a Nothing target makes the next lines throw; the exception is
				' caught below, so the method returns an empty string.
				Dim p As PropertyInfo = t.GetProperty(propertyName)
				Dim childObject As Object = p.GetValue(target, Nothing)
				If childObject Is Nothing Then
					Return ""
				End If
				' A String property ends the walk even if path segments remain, so "Name.Length"
				' yields the Name text itself.
				If tokenStartIndex = -1 OrElse p.PropertyType.Name.Equals("String") Then
					Return Convert.ToString(childObject)
				End If
				Dim newPath As String = path.Substring(tokenStartIndex + 1)
				Dim value As String = GetValueByPath(childObject, newPath)
				Return value
			Catch ex As Exception
				Debug.WriteLine(ex)
				Debug.WriteLine(path)
			End Try
			Return ""
		End Function

		''' <summary>
		''' 16進数のデータをMIMEで扱うBase64に変換する
		''' </summary>
		''' <param name="source">対象文字列（16進数）</param>
		''' <returns>Base64変換された文字列        </returns>
		Public Shared Function ConvertHexDataToMimeData(ByVal source As String) As String
			Dim mime As String
			Try
				' An odd-length input makes the helper return Nothing, and Convert.ToBase64String
				' then throws; that is caught and returned as an empty string. For example, "0A1B"
				' gives bytes 0A 1B and the result "Chs=".
				Dim bytes As Byte() = hexStringToByteArray(source)
				mime = Convert.ToBase64String(bytes)
			Catch ex As Exception
				Return ""
			End Try
			Return mime
		End Function

		''' <summary>
		''' 16進数の文字列をバイト配列に変換
		''' </summary>
		''' <param name="hexString">対象文字列（16進数）</param>
		''' <returns>バイト配列</returns>
		Public Shared Function hexStringToByteArray(ByVal hexString As String) As Byte()
			' Odd length returns Nothing instead of throwing; a pair that is not hex makes
			' Byte.Parse throw FormatException out of this method.
			If hexString.Length Mod 2 <> 0 Then
				Return Nothing
			End If
			Dim number As Integer
			' Length is even here, so dividing by 2.0 is exact; "0A1B" gives number 2.
			number = Convert.ToInt32(hexString.Length / 2.0)
			Dim bytes As Byte() = New Byte(number - 1) {}
			Dim i As Integer
			For i = 0 To number - 1
				bytes(i) = [Byte].Parse(hexString.Substring(i * 2, 2), System.Globalization.NumberStyles.AllowHexSpecifier)
			Next i
			Return bytes
		End Function
	End Class
End Namespace
