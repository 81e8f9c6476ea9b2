' Copies property values between two objects of possibly different types by matching public
' property names through reflection. Strings are converted and set, and compatible value types are
' assigned. Every other property pair is handled by recursing into the object the target already
' holds, so nested objects are filled rather than replaced.
Imports System.Reflection

''' <summary>
'''  ÉäÉtÉåÉNÉVÉáÉìóòópå^ÇÃÉNÉâÉXÅB
''' </summary>
''' <remarks></remarks>
Public Class CTransferByReflection
    '*******************************************************
    '*              èâä˙èàóù
    '*
    '*******************************************************

    '*******************************************************
    '*              ÉvÉçÉpÉeÉB
    '*
    '*******************************************************

    '*******************************************************
    '*              ÉÅÉ\ÉbÉh
    '*
    '*******************************************************
    Public Shared Sub Transfer(ByVal inSource As Object, ByRef outTarget As Object)
        'set property'type.
        Dim targetType As Type = outTarget.GetType()
        ' Neither argument may be Nothing, since GetType is called on each before any check.
        Dim sourceType As Type = inSource.GetType()
        Dim destPropertyInfoArray() As PropertyInfo = targetType.GetProperties()
        ' Only the source's direct base type is tested: a source deriving straight from
        ' CollectionBase is skipped entirely, so collections are not copied here.
        If sourceType.BaseType.Name.Equals("CollectionBase") = True Then
        Else
            'set property string value.
            Dim destPropertyInfo As PropertyInfo
            Dim sourcePropertyInfo As PropertyInfo
            Dim sourceStr As String
            Dim sourceObj As Object
            Dim outTargetObj As Object
            ' Target properties drive the loop; a target property with no same-named source
            ' property is left untouched.
            For Each destPropertyInfo In destPropertyInfoArray
                'set value member.
                If destPropertyInfo.CanRead AndAlso destPropertyInfo.CanWrite Then
                    'get value.
                    sourcePropertyInfo = sourceType.GetProperty(destPropertyInfo.Name)
                    If sourcePropertyInfo Is Nothing Then
                        Continue For
                    Else
                        ' Convert.ToString turns the source value into text, e.g. Integer 5
                        ' becomes "5", and a Nothing value becomes an empty string.
                        If destPropertyInfo.PropertyType.Name.Equals("String") Then
                            'convert to string.
                            sourceStr = Convert.ToString(sourcePropertyInfo.GetValue(inSource, Nothing))
                            'set to the out target.
                            destPropertyInfo.SetValue(outTarget, sourceStr, Nothing)
                        ElseIf destPropertyInfo.PropertyType.IsValueType AndAlso destPropertyInfo.PropertyType.IsAssignableFrom(sourcePropertyInfo.PropertyType) Then
                            ' Assignment needs the source type to be assignable to the value-typed
                            ' target, e.g. Integer to Integer; any other pairing falls through to
                            ' the branch below.
                            destPropertyInfo.SetValue(outTarget, sourcePropertyInfo.GetValue(inSource, Nothing), Nothing)
                        Else
                            ' Other non-string properties are never assigned. The existing target
                            ' object is filled recursively instead, and the pair is skipped
                            ' when either side is Nothing.
                            sourceObj = sourcePropertyInfo.GetValue(inSource, Nothing)
                            outTargetObj = destPropertyInfo.GetValue(outTarget, Nothing)
                            If sourceObj Is Nothing OrElse outTargetObj Is Nothing Then
                                Continue For
                            End If
                            ' Recurses with the nested pair, so the depth of the copy follows the
                            ' nesting of the source object graph.
                            Transfer(sourceObj, outTargetObj)
                        End If

                    End If
                End If
            Next
        End If
    End Sub
End Class
