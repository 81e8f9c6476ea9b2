Public Class CTransferByReflection

    ''' <summary>
    ''' Copies readable and writable properties from inSource into outTarget, matching them by
    ''' name. String and value-type properties are assigned directly. Other properties are filled in place by
    ''' recursion into the object the target already holds. outTarget is never replaced.
    ''' </summary>
    Public Shared Sub Transfer(ByVal inSource As Object, ByRef outTarget As Object)
        Dim objSrcValue As Object
        Dim objDestValue As Object
        Dim destProps As System.Reflection.PropertyInfo()
        Dim srcProp As System.Reflection.PropertyInfo
        Dim strValue As String
        Dim srcType As Type
        Dim destType As Type = outTarget.GetType()

        srcType = inSource.GetType()
        destProps = destType.GetProperties()

        ' A source whose base type is CollectionBase is skipped entirely, so its items are
        ' never copied.
        If srcType.BaseType.Name.Equals("CollectionBase") Then
        Else
            For Each destProp As System.Reflection.PropertyInfo In destProps
                If destProp.CanRead AndAlso destProp.CanWrite Then
                    srcProp = srcType.GetProperty(destProp.Name)
                    If srcProp IsNot Nothing Then
                        ' Convert.ToString turns a Nothing source value into an empty string,
                        ' so a String target never receives Nothing.
                        If destProp.PropertyType.Name.Equals("String") Then
                            strValue = Convert.ToString(srcProp.GetValue(inSource, Nothing))
                            destProp.SetValue(outTarget, strValue, Nothing)
                        ElseIf destProp.PropertyType.IsValueType AndAlso destProp.PropertyType.IsAssignableFrom(srcProp.PropertyType) Then
                            destProp.SetValue(outTarget, srcProp.GetValue(inSource, Nothing), Nothing)
                        Else
                            objSrcValue = srcProp.GetValue(inSource, Nothing)
                            objDestValue = destProp.GetValue(outTarget, Nothing)
                            ' If the target property is Nothing there is no object to fill, so
                            ' that property stays Nothing.
                            If objSrcValue Is Nothing OrElse objDestValue Is Nothing Then
                                Continue For
                            End If
                            Transfer(objSrcValue, objDestValue)
                        End If
                    End If
                End If
            Next
        End If
    End Sub

End Class
