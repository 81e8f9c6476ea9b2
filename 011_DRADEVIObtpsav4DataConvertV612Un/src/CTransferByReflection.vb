' Copies values by reflection between two objects whose properties share names. Transfer walks the
' target's readable and writable properties and looks up a source property of the same name. It
' then either writes the value or recurses into the target's existing child object.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common

Public Class CTransferByReflection

    Public Shared Sub Transfer(ByVal inSource As Object, ByRef outTarget As Object)            'リフレクションを利用するため引数objectと特定できない

        ' Both arguments must be non-null, because GetType is called on each of them before any
        ' check.
        Dim targetType As Type = outTarget.GetType()
        Dim sourceType As Type = inSource.GetType()
        Dim properties As System.Reflection.PropertyInfo() = targetType.GetProperties()

        ' Only the direct base type's name is tested. A source deriving straight from
        ' CollectionBase is skipped whole, so its items are never copied.
        If sourceType.BaseType.Name.Equals("CollectionBase") Then
            Exit Sub
        End If
        For Each pr As System.Reflection.PropertyInfo In properties
            If pr.CanRead AndAlso pr.CanWrite Then
                Dim prSource As System.Reflection.PropertyInfo = sourceType.GetProperty(pr.Name)
                If prSource Is Nothing Then
                    Continue For
                End If
                ' Strings are written through Convert.ToString, and value types (including enums)
                ' are converted and written directly. Every other property recurses into the
                ' target's existing instance rather than replacing it, so Nothing on either side
                ' leaves the target untouched.
                If pr.PropertyType.Name.Equals("String") Then
                    ' Convert.ToString turns a Nothing source into an empty string, so this branch
                    ' never writes Nothing to the target.
                    Dim name As String = Convert.ToString(prSource.GetValue(inSource, Nothing))
                    pr.SetValue(outTarget, name, Nothing)
                Else
                    Dim sourceValue As Object = prSource.GetValue(inSource, Nothing)
                    Dim targetValue As Object = pr.GetValue(outTarget, Nothing)


                    If sourceValue IsNot Nothing Then
                        Dim valueType As Type = If(Nullable.GetUnderlyingType(pr.PropertyType), pr.PropertyType)
                        If valueType.IsEnum Then
                            ' Enum.ToObject matches by numeric value, so a source enum of another
                            ' type holding 2 becomes the target member whose value is 2.
                            pr.SetValue(outTarget, [Enum].ToObject(valueType, sourceValue), Nothing)
                            Continue For
                        ElseIf valueType.IsValueType Then
                            pr.SetValue(outTarget, Convert.ChangeType(sourceValue, valueType), Nothing)
                            Continue For
                        End If
                        If targetValue Is Nothing Then
                            Continue For
                        End If
                        Transfer(sourceValue, targetValue)

                    End If
                End If

            End If
        Next
    End Sub

End Class
