Imports System.Reflection

Public Class CTransferByReflection
	''' <summary>
	''' 反射を使ってインスタンスの値をコピーする(値のコピーのみ。インスタンスの値にインスタンスが含まれる場合。それも反射を使ってのコピー)
	''' </summary>
	''' <param name="inSource"></param>
	''' <param name="outTarget"></param>
	''' <remarks></remarks>
	Public Shared Sub Transfer(ByVal inSource As Object, ByRef outTarget As Object)
		Dim objTerget As Object
		Dim objSource As Object

		Dim sourceType As Type
		Dim targetType As Type

		Dim sourceInfo As System.Reflection.PropertyInfo
		Dim arrInfo() As System.Reflection.PropertyInfo
		Dim strValue As String

		' Both arguments must be non-null: GetType on Nothing throws before any property is
		' read.
		targetType = outTarget.GetType()
		sourceType = inSource.GetType()
		arrInfo = targetType.GetProperties()

		' Only the direct base type is tested, by name. A source deriving straight from
		' CollectionBase copies nothing and leaves the target unchanged.
		If sourceType.BaseType.Name.Equals("CollectionBase") Then
		Else
			For Each item As System.Reflection.PropertyInfo In arrInfo
				If item.CanRead = True AndAlso item.CanWrite = True Then
					' Properties are matched by name only. The source type need not equal the
					' target type.
					sourceInfo = sourceType.GetProperty(item.Name)
					If Not sourceInfo Is Nothing Then
						' String targets receive Convert.ToString of the source value,
						' whatever the source property's type.
						If item.PropertyType.Name.Equals("String") Then
							strValue = Convert.ToString(sourceInfo.GetValue(inSource, Nothing))
							item.SetValue(outTarget, strValue, Nothing)
						ElseIf item.PropertyType.IsValueType AndAlso item.PropertyType.IsAssignableFrom(sourceInfo.PropertyType) Then
							item.SetValue(outTarget, sourceInfo.GetValue(inSource, Nothing), Nothing)
						Else
							objSource = sourceInfo.GetValue(inSource, Nothing)
							objTerget = item.GetValue(outTarget, Nothing)

							' Other non-string properties are never assigned. The existing target
							' object is filled in place by recursion, so a target property
							' that is Nothing stays Nothing.
							If objSource Is Nothing OrElse objTerget Is Nothing Then
								'何もしない
							Else
								Transfer(objSource, objTerget)
							End If
						End If
					End If
				End If
			Next item
		End If
	End Sub
End Class
