' Fills an existing target object from a source object through reflection, pairing each readable
' and writable target property with a source property of the same name. String targets get
' Convert.ToString of the source value, and value types are copied when assignable. Other
' properties are handled by recursing into the target's current nested object. Sources whose
' direct base type is CollectionBase are ignored.
Imports System.Reflection
Public Class CTransferByReflection


    Public Shared Sub Transfer(inSource As Object, ByRef outTarget As Object)
        ' Neither argument may be Nothing, since GetType is called on both.
        Dim _outTargetType As System.Type = outTarget.GetType()
        Dim _inSourceType As System.Type = inSource.GetType()

        Dim pifoTargets As PropertyInfo() = _outTargetType.GetProperties

        ' Only the direct base type name is checked, so deeper subclasses of CollectionBase still
        ' reach the loop.
        If _inSourceType.BaseType.Name.Equals("CollectionBase") Then
            Return
        End If

        For Each pifoTarget As PropertyInfo In pifoTargets
            If pifoTarget.CanRead AndAlso pifoTarget.CanWrite Then    'write able and read able
                ' Target properties missing from the source keep their current values.
                Dim pifoSource As PropertyInfo = _inSourceType.GetProperty(pifoTarget.Name)
                If Not pifoSource Is Nothing Then
                    ' The test uses the type name only. Convert.ToString turns a Nothing source
                    ' into "" and a Double 2.5 into its string form.
                    If pifoTarget.PropertyType.Name.Equals("String") Then
                        Dim outStr As String = Convert.ToString(pifoSource.GetValue(inSource, Nothing))
                        pifoTarget.SetValue(outTarget, outStr, Nothing)
                        Continue For
                    End If
                    ' For example, Boolean to Boolean is copied, while an Integer source for a
                    ' Short target fails the test and continues below.
                    If pifoTarget.PropertyType.IsValueType AndAlso pifoTarget.PropertyType.IsAssignableFrom(pifoSource.PropertyType) Then
                        pifoTarget.SetValue(outTarget, pifoSource.GetValue(inSource, Nothing), Nothing)
                        Continue For
                    End If

                    ' Other non-string values are never assigned. Only an object already present on the
                    ' target is filled by recursion. A Nothing target property stays Nothing.
                    Dim objSource As Object = pifoSource.GetValue(inSource, Nothing)
                    Dim objTarget As Object = pifoTarget.GetValue(outTarget, Nothing)

                    If Not objSource Is Nothing Then
                        If objTarget Is Nothing Then
                            Continue For
                        Else
                            ' The nested target instance is filled in place rather than replaced.
                            Transfer(objSource, objTarget)
                        End If
                    End If
                End If

            End If
        Next
    End Sub

End Class
