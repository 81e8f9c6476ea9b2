Imports System.Reflection
''' <summary>
''' Transfer valule form object to object by reflection
''' </summary>
''' <remarks></remarks>
Public Class CTransferByReflection
    ''' <summary>
    ''' Transfer object to object
    ''' </summary>
    ''' <param name="inSource">Input object value</param>
    ''' <param name="outTarget">output object value</param>
    ''' <remarks></remarks>
    Public Shared Sub Transfer(ByVal inSource As Object, ByRef outTarget As Object)
        Dim _objSourceValue As Object
        Dim _objTargetValue As Object
        Dim targetProperties() As PropertyInfo
        Dim targetProperty As PropertyInfo
        Dim sourceProperty As PropertyInfo
        Dim inTarget As Type
        Dim temp As String
        Dim inSourceType As Type
        '----------Get type of target out source
        inTarget = outTarget.GetType()
        ' Both arguments must be non-Nothing, because GetType on Nothing throws
        ' NullReferenceException; a nested value that is Nothing on either side is skipped.
        inSourceType = inSource.GetType()
        '----------Get target properties
        targetProperties = inTarget.GetProperties()
        ' A source whose direct base type is named CollectionBase is skipped entirely, so nothing
        ' is copied for it.
        If inSourceType.BaseType.Name.Equals("CollectionBase") = True Then
        Else
            For Each targetProperty In targetProperties
                '--------Check have a valid target property 
                If targetProperty.CanRead = True AndAlso targetProperty.CanWrite = True Then
                    '-----Look for the property
                    sourceProperty = inSourceType.GetProperty(targetProperty.Name)
                    ' Properties are matched by name only; their types are not compared.
                    If sourceProperty IsNot Nothing Then
                        '----Check type of targer is string
                        If targetProperty.PropertyType.Name.Equals("String") Then
                            '----Convert output value to string before 
                            temp = Convert.ToString(sourceProperty.GetValue(inSource, Nothing))
                            ' String targets take Convert.ToString of the source value, so Integer
                            ' 5 becomes "5" and Nothing becomes String.Empty.
                            targetProperty.SetValue(outTarget, temp, Nothing)
                        Else
                            '----Read _objSourceValue value
                            _objSourceValue = sourceProperty.GetValue(inSource, Nothing)
                            '----Read _objTargetValue vlue
                            _objTargetValue = targetProperty.GetValue(outTarget, Nothing)
                            ' Non-string target properties are never assigned. The existing target
                            ' value is filled in place when both values are present, so a value-type
                            ' property gains nothing because GetValue returns a boxed copy.
                            If _objSourceValue IsNot Nothing AndAlso _objTargetValue IsNot Nothing Then
                                Transfer(_objSourceValue, _objTargetValue)
                            End If
                        End If
                    End If
                End If
            Next
        End If
    End Sub

End Class
