''' <summary>
''' Copies readable and writable properties from one object onto another by matching property names
''' through reflection. Strings are copied via Convert.ToString, and assignable value types are
''' copied directly. Other properties are copied by recursing into the target's existing instance.
''' </summary>
Public Class CTransferByReflection

#Region "カスタマイズ"
	Public Shared Sub Transfer(ByVal inSource As Object, ByRef outTarget As Object)
		Dim targetObject As Object
		Dim sourceObject As Object

		Dim classTypeTarget As Type = outTarget.GetType
		Dim classTypeSource As Type = inSource.GetType
		Dim propertyArrayTarget As System.Reflection.PropertyInfo() = classTypeTarget.GetProperties
		' コレクションの場合
		If classTypeSource.BaseType.Name.Equals("CollectionBase") = True Then
			' The method returns before touching any property when the source's direct base type
			' is named CollectionBase, so collection items are never copied.
			Return
		End If
		For Each pInfoTarget In propertyArrayTarget
			Dim pInfoSource As System.Reflection.PropertyInfo
			If pInfoTarget.CanRead = True AndAlso pInfoTarget.CanWrite = True Then
				pInfoSource = classTypeSource.GetProperty(pInfoTarget.Name)
				If pInfoSource Is Nothing Then
					GoTo here
				End If
				' type=string
				If pInfoTarget.PropertyType.Name.Equals("String") Then
					Dim strValue As String
					strValue = Convert.ToString(pInfoSource.GetValue(inSource, Nothing))
					pInfoTarget.SetValue(outTarget, strValue, Nothing)
				ElseIf pInfoTarget.PropertyType.IsValueType AndAlso pInfoTarget.PropertyType.IsAssignableFrom(pInfoSource.PropertyType) Then
					pInfoTarget.SetValue(outTarget, pInfoSource.GetValue(inSource, Nothing), Nothing)
				Else
					sourceObject = pInfoSource.GetValue(inSource, Nothing)
					targetObject = pInfoTarget.GetValue(outTarget, Nothing)
					If Not sourceObject Is Nothing Then
						' A nested object is copied only when the target already holds an
						' instance, since none is created here. A null source value leaves the
						' target unchanged.
						If targetObject Is Nothing Then
							GoTo here
						End If
						' recursive
						Transfer(sourceObject, targetObject)
					End If
				End If
			End If
here:
			Continue For
		Next
	End Sub
#End Region

End Class
