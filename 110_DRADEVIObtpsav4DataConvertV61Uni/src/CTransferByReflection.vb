' Copies property values from one object graph onto an existing one by matching property names
' through reflection. Transfer walks the target's public properties and fills strings and
' assignable value types directly. For nested objects it calls itself, writing into the objects
' the target already holds.
Imports System
Imports System.Reflection

Public Class CTransferByReflection

#Region "Method"

    ''' <summary>
    ''' Both arguments must be non-null, since GetType is called on each. outTarget is ByRef, but
    ''' only its properties are set and the reference itself is never reassigned.
    ''' </summary>
    Public Shared Sub Transfer(inSource As Object, ByRef outTarget As Object)
        Dim typeTarget As System.Type = outTarget.GetType()
        Dim typeSource As System.Type = inSource.GetType()
        Dim propertyInfos As PropertyInfo() = typeTarget.GetProperties()

        ' A source whose direct base type is named CollectionBase is left alone, so collection
        ' contents are not copied. Only the immediate base type is checked.
        If typeSource.BaseType.Name.Equals("CollectionBase") Then
            Return
        End If

        For Each targetPropertyInfo As PropertyInfo In propertyInfos
            ' Target properties that cannot be both read and written are skipped, as are names the
            ' source lacks.
            If targetPropertyInfo.CanRead AndAlso targetPropertyInfo.CanWrite Then
                Dim sourceproperty As PropertyInfo = typeSource.GetProperty(targetPropertyInfo.Name)
                If sourceproperty IsNot Nothing Then
                    If targetPropertyInfo.PropertyType.Name.Equals("String") Then
                        ' Any source type is turned into text, so an Integer 5 becomes "5", and a
                        ' Nothing value becomes an empty string through Convert.ToString.
                        Dim strValue As String = Convert.ToString(sourceproperty.GetValue(inSource, Nothing))
                        targetPropertyInfo.SetValue(outTarget, strValue, Nothing)
                    ElseIf targetPropertyInfo.PropertyType.IsValueType AndAlso targetPropertyInfo.PropertyType.IsAssignableFrom(sourceproperty.PropertyType) Then
                        ' The boxed value is copied as it is, and the assignability test means the
                        ' setter accepts it.
                        targetPropertyInfo.SetValue(outTarget, sourceproperty.GetValue(inSource, Nothing), Nothing)
                    Else
                        Dim sourceValue As Object = sourceproperty.GetValue(inSource, Nothing)
                        Dim targetValue As Object = targetPropertyInfo.GetValue(outTarget, Nothing)
                        ' Other non-string values are copied recursively into the target's existing
                        ' object. The object is never replaced, so an absent object on either side
                        ' skips the property.
                        If sourceValue Is Nothing OrElse targetValue Is Nothing Then
                            Continue For
                        End If
                        Transfer(sourceValue, targetValue)
                    End If
                End If
            End If
        Next
    End Sub

#End Region

End Class
