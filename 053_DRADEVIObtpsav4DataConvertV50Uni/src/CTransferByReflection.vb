' Copies property values from a source object onto an existing target object by matching public
' property names through reflection. Only properties that can be both read and written on the
' target are considered. String targets receive the source value converted to text. Value-type
' targets receive a direct copy. Any other property is handled by recursing into the target's
' existing sub-object.
Option Strict Off
Option Explicit On
Imports System.Reflection
Imports system.Activator
Imports System.Collections
Public Class CTransferByReflection

    Shared Sub Transfer(ByVal inSource As Object, ByRef outTarget As Object)
        Dim targetOurce As Object
        Dim targetTargetProperty As Object
        Dim targetProperty As PropertyInfo()
        Dim sourceProperty As PropertyInfo
        Dim strValue As String
        Dim targetType As Type
        Dim t_Target As Type = outTarget.GetType()
        targetType = inSource.GetType()
        targetProperty = t_Target.GetProperties()


        ' Only the immediate base class is tested, so a source whose direct base is named
        ' CollectionBase is left alone entirely, while a type deriving from it at a deeper level
        ' is walked like any other object.
        If targetType.BaseType.Name.Equals("CollectionBase") Then
            Exit Sub

        Else
            For Each prop As PropertyInfo In targetProperty
                If prop.CanRead AndAlso prop.CanWrite Then

                    ' Matching is by name only, so a target property with no public source
                    ' property of that name keeps its current value.
                    sourceProperty = targetType.GetProperty(prop.Name)
                    If Not sourceProperty Is Nothing Then
                        ' The type is compared by name, and any source value is accepted here, so
                        ' an Integer 5 is written as "5" and a Nothing source value becomes an
                        ' empty string.
                        If prop.PropertyType.Name.Equals("String") Then
                            strValue = System.Convert.ToString(sourceProperty.GetValue(inSource, Nothing))
                            prop.SetValue(outTarget, strValue, Nothing)
                        ElseIf prop.PropertyType.IsValueType AndAlso prop.PropertyType.IsAssignableFrom(sourceProperty.PropertyType) Then
                            ' The value is copied only when the source type is assignable to the
                            ' target type, for example Integer to Integer.
                            prop.SetValue(outTarget, sourceProperty.GetValue(inSource, Nothing), Nothing)
                        Else
                            ' Only String and value-type properties are assigned. Every other property is filled
                            ' in place through recursion on the existing target object.
                            targetOurce = sourceProperty.GetValue(inSource, Nothing)
                            targetTargetProperty = prop.GetValue(outTarget, Nothing)
                            ' A missing sub-object on either side skips the property, and no new
                            ' target sub-object is created.
                            If targetOurce Is Nothing OrElse targetTargetProperty Is Nothing Then
                                Continue For
                            End If
                            Transfer(targetOurce, targetTargetProperty)
                        End If

                    End If
                End If
            Next
        End If
    End Sub

End Class
