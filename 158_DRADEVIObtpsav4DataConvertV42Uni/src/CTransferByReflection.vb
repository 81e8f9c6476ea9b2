' Copies values from one object onto another by reflection. Each readable and writable public
' property of the target is matched by name to a source property. String targets get the source
' value through Convert.ToString. Value-type targets that can accept the source type get the value
' directly. Any other property is handled by recursing into the nested objects that already exist
' on both sides, so the target's object graph is filled in place rather than replaced.
Imports System.Reflection

Public Class CTransferByReflection

	Public Shared Sub Transfer(ByVal inSource As Object, ByRef outTarget As Object)
		Dim objSourceValue As Object
		Dim objTargetValue As Object
		Dim arrTargetProps As PropertyInfo()
		Dim objSourceProp As PropertyInfo
		Dim strValue As String
		Dim typSource As Type
		Dim typTarget As Type = outTarget.GetType()
		typSource = inSource.GetType()
		arrTargetProps = typTarget.GetProperties()
		' A source whose direct base type is named CollectionBase is left alone entirely, and no
		' items are copied.
		If Not typSource.BaseType.Name.Equals("CollectionBase") Then
			For Each objTargetProp As PropertyInfo In arrTargetProps
				If objTargetProp.CanRead AndAlso objTargetProp.CanWrite Then
					objSourceProp = typSource.GetProperty(objTargetProp.Name)
					If objSourceProp IsNot Nothing Then
						If objTargetProp.PropertyType.Name.Equals("String") Then
							strValue = Convert.ToString(objSourceProp.GetValue(inSource, Nothing))
							objTargetProp.SetValue(outTarget, strValue, Nothing)
						ElseIf objTargetProp.PropertyType.IsValueType AndAlso objTargetProp.PropertyType.IsAssignableFrom(objSourceProp.PropertyType) Then
							objTargetProp.SetValue(outTarget, objSourceProp.GetValue(inSource, Nothing), Nothing)
						Else
							objSourceValue = objSourceProp.GetValue(inSource, Nothing)
							objTargetValue = objTargetProp.GetValue(outTarget, Nothing)
							' The recursion needs an existing target instance to fill, so a nested
							' object that is Nothing on either side is skipped.
							If objSourceValue Is Nothing OrElse objTargetValue Is Nothing Then
								Continue For
							End If
							Transfer(objSourceValue, objTargetValue)
						End If
					End If
				End If
			Next
		End If
	End Sub

End Class
