' Copies property values from one object onto another by reflection. Properties are matched by
' name, and non-string properties are handled by recursing into them.
Namespace DataConvert

Public Class CTransferByReflection

    Public Shared Sub Transfer(ByVal inSource As Object, ByRef outTarget As Object)

        Dim targetType, sourceType As Type
        Dim properties As System.Reflection.PropertyInfo()
        Dim sourceProp As System.Reflection.PropertyInfo
        Dim value As String
        Dim sourceValue, targetValue As Object

        targetType = (outTarget).GetType()
        sourceType = (inSource).GetType()

        properties = targetType.GetProperties()

        ' Only the immediate base type is checked. A source that derives from CollectionBase is
        ' left untouched, so collection elements are never copied.
        If Not sourceType.BaseType.Name.Equals("CollectionBase") Then

            For Each _targetProp As System.Reflection.PropertyInfo In properties
                If _targetProp.CanRead AndAlso _targetProp.CanWrite Then
                    sourceProp = sourceType.GetProperty(_targetProp.Name)
                    If Not sourceProp Is Nothing Then
                        ' Only String properties are ever assigned, and Convert.ToString turns a
                        ' Nothing source value into an empty string. Every other matched property
                        ' is descended into, so the target must already hold an object there and
                        ' the source value must not be Nothing.
                        If _targetProp.PropertyType.Name.Equals("String") Then
                            value = Convert.ToString(sourceProp.GetValue(inSource, Nothing))
                            _targetProp.SetValue(outTarget, value, Nothing)
                        Else
                            sourceValue = sourceProp.GetValue(inSource, Nothing)
                            targetValue = _targetProp.GetValue(outTarget, Nothing)
                            Transfer(sourceValue, targetValue)
                        End If
                    End If
                End If
            Next

        End If
    End Sub

End Class

End Namespace
