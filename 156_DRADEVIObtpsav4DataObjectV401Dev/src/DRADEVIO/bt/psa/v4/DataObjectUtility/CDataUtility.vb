Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device
#Region "CDataUtilityクラス"
Namespace Global.DRADEVIO.bt.psa.v4.DataObjectUtility
	''' <summary>
	''' 返却DataObject－XML文字列置換クラス
	''' </summary>
	''' <remarks></remarks>
	Public Class CDataUtility
		''' <summary>
		''' XML変換処理
		''' </summary>
		''' <param name="target">返却DataObject</param>
		''' <param name="path">プロパティパス</param>
		''' <returns>変換結果</returns>
		''' <remarks></remarks>
		Public Shared Function GetValueByPath(ByVal target As [Object], ByVal path As [String]) As [String]
			' A path is a dotted chain of property names. For example, "Version.Major" on a CWsdl
			' reads Version first, then Major on the CWsdlVersion it returns.
			Dim index As Integer = path.IndexOf(".")

			Dim piName As [String]
			If index = -1 Then
				'最後の末端層
				piName = path
			Else
				'下位層プロパティ確認必要
				piName = path.Substring(0, index)
			End If

			'プロパティ名称をキーにプロパティ情報を取得する
			Dim piInfo As System.Reflection.PropertyInfo
			Dim objValue As [Object]

			Try
				Dim myType As System.Type
				myType = target.[GetType]()

				piInfo = myType.GetProperty(piName)

				objValue = piInfo.GetValue(target, Nothing)

				If objValue Is Nothing Then
					'取得値がNothingの場合
					GetValueByPath = ""
				Else
					' A property declared as String, or the last one on the path, ends the walk with
					' text. Any other type recurses into its value with the rest of the path.
					If index = -1 OrElse piInfo.PropertyType.Name.Equals("String") Then
						'取得値の型がStringの場合
						GetValueByPath = System.[Convert].ToString(objValue)
					Else
						'取得値の型がStringではない場合

						Dim subPath As [String]
						subPath = path.Substring(index + 1)

						'再帰し次の階層を調査する
						GetValueByPath = GetValueByPath(objValue, subPath)
					End If
				End If

			Catch ex As Exception
				' A missing property, a Nothing target or any other exception all produce "".
				GetValueByPath = ""
			End Try
		End Function

		''' <summary>
		''' ConvertHexDataToMimeData
		''' </summary>
		''' <param name="source">変換対象ソース</param>
		''' <returns>変換結果</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertHexDataToMimeData(ByVal source As [String]) As [String]
			Dim byteData As Byte()

			Try

				'Hexデータの文字列を「1文字ずつ」バイト列に変換する
				byteData = hexStringToByteArray(source)

				'base64へ変換
				ConvertHexDataToMimeData = System.[Convert].ToBase64String(byteData)
			Catch ex As Exception
				ConvertHexDataToMimeData = ""
			End Try

		End Function
		''' <summary>
		''' hexStringToByteArray
		''' </summary>
		''' <param name="hexString">変換対象文字列</param>
		''' <returns>変換結果</returns>
		''' <remarks></remarks>
		Public Shared Function hexStringToByteArray(ByVal hexString As [String]) As Byte()
			' Odd length returns Nothing. ToBase64String then throws, and the caller turns that
			' into "". An empty string gives an empty array and Base64 "".
			If hexString.Length Mod 2 <> 0 Then
				Return Nothing
			End If

			' The division gives a Double, but it is exact because the length is even. For
			' example, "0AFF" has length 4, gives 2 bytes {&H0A, &HFF}, and encodes to "Cv8=".
			Dim formatLen As Integer = Convert.ToInt32(hexString.Length / 2)

			Dim data As Byte() = New Byte(formatLen - 1) {}
			For i As Integer = 0 To formatLen - 1
				' Upper- or lowercase hex digits are accepted, without a "0x" prefix. Any other
				' character throws FormatException.
				data(i) = [Byte].Parse(hexString.Substring(i * 2, 2), Globalization.NumberStyles.AllowHexSpecifier)
			Next i
			Return data
		End Function
	End Class
End Namespace
#End Region
