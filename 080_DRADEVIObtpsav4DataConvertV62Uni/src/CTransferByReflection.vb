Imports System.Reflection
''' <summary>
''' This class can transfer sources to targets byReflection.
''' </summary>
''' <remarks></remarks>
Public Class CTransferByReflection


    ''' <summary>
    ''' Transfer objSource to objTargetProperty by Reflection.
    ''' </summary>
    ''' <param name="inSource">Source</param>
    ''' <param name="outTarget">Target</param>
    ''' <remarks>This will transfer by only Properties' Name.</remarks>
    Public Shared Sub Transfer(ByVal inSource As Object, ByRef outTarget As Object)

        ' Both arguments must be non-Nothing; GetType on Nothing throws
        ' NullReferenceException.
        Dim objTarget As Type = outTarget.GetType
        Dim objSource As Type = inSource.GetType

        Dim objTargetProperties() As PropertyInfo
        objTargetProperties = objTarget.GetProperties
        ' A source whose direct base type is named CollectionBase is skipped entirely. The
        ' check compares only the base type's name, so deeper derivation is not caught.
        If objSource.BaseType.Name.Equals("CollectionBase") Then
            Return
        End If
        For Each objTargetProperty As PropertyInfo In objTargetProperties
            ' Only target properties that are both readable and writable are filled. Source
            ' properties match by name alone, whatever their type.
            If objTargetProperty.CanRead AndAlso objTargetProperty.CanWrite Then
                Dim objSourceProperty As PropertyInfo
                objSourceProperty = objSource.GetProperty(objTargetProperty.Name)

                If objSourceProperty Is Nothing = False Then
                    If objTargetProperty.PropertyType.Name.Equals("String") Then
                        Dim strValue As String
                        ' Convert.ToString turns a Nothing source value into an empty string,
                        ' so string targets are always overwritten.
                        strValue = System.Convert.ToString(objSourceProperty.GetValue(inSource, Nothing))
                        objTargetProperty.SetValue(outTarget, strValue, Nothing)
                    ElseIf objTargetProperty.PropertyType.IsValueType AndAlso objTargetProperty.PropertyType.IsAssignableFrom(objSourceProperty.PropertyType) Then
                        objTargetProperty.SetValue(outTarget, objSourceProperty.GetValue(inSource, Nothing), Nothing)
                    Else
                        Dim objSourceChildValue As Object
                        Dim objTargetChildValue As Object

                        objSourceChildValue = objSourceProperty.GetValue(inSource, Nothing)
                        ' Other non-string values are never assigned. Their members are copied into
                        ' the target's existing child, and a property is skipped when either
                        ' child is Nothing.
                        objTargetChildValue = objTargetProperty.GetValue(outTarget, Nothing)
                        If objSourceChildValue Is Nothing = False Then
                            If objTargetChildValue Is Nothing = False Then
                                Transfer(objSourceChildValue, objTargetChildValue)
                            End If
                        End If
                    End If
                End If
            End If
        Next
    End Sub
End Class
