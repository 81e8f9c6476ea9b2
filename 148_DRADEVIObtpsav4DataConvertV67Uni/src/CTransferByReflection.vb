''' <summary>
''' Copies property values from one object into another by matching public property names through
''' reflection. Only target properties that are readable, writable and also present on the source
''' are touched. Strings get Convert.ToString of the source value, so Nothing becomes an empty
''' string, and value types are assigned when the source type fits. Any other property is copied by
''' recursing into the existing target object and is skipped when either side is Nothing, so no
''' target objects are created. A source whose direct base type is named CollectionBase returns at
''' once, leaving the target unchanged.
''' </summary>
Public Class CTransferByReflection

#Region "Public method"
    Public Shared Sub Transfer(ByVal inSource As Object, ByRef outTarget As Object)
        Dim sourceObj As Object
        Dim targetObj As Object
        Dim aProperties() As System.Reflection.PropertyInfo
        Dim outProperty As System.Reflection.PropertyInfo
        Dim strStringData As String
        Dim objTypeSource As Type
        Dim objTypeTarget As Type


        objTypeTarget = outTarget.GetType
        objTypeSource = inSource.GetType
        aProperties = objTypeTarget.GetProperties
        If (objTypeSource.BaseType.Name.Equals("CollectionBase") = True) Then
            Exit Sub
        End If

        Dim vProperty As System.Reflection.PropertyInfo
        For Each vProperty In aProperties
            If (vProperty.CanRead = True) AndAlso (vProperty.CanWrite = True) Then
                outProperty = objTypeSource.GetProperty(vProperty.Name)
                If Not (outProperty Is Nothing) Then
                    If (vProperty.PropertyType.Name.Equals("String") = True) Then
                        strStringData = Convert.ToString(outProperty.GetValue(inSource, Nothing))
                        vProperty.SetValue(outTarget, strStringData, Nothing)
                    ElseIf vProperty.PropertyType.IsValueType AndAlso vProperty.PropertyType.IsAssignableFrom(outProperty.PropertyType) Then
                        vProperty.SetValue(outTarget, outProperty.GetValue(inSource, Nothing), Nothing)
                    Else
                        sourceObj = outProperty.GetValue(inSource, Nothing)
                        targetObj = vProperty.GetValue(outTarget, Nothing)
                        If Not (sourceObj Is Nothing) Then 'sourceデータが空でなければ
                            If (targetObj Is Nothing) Then
                                Continue For
                            Else
                                Transfer(sourceObj, targetObj)
                            End If
                        End If
                    End If
                End If
            End If
        Next
    End Sub

#End Region
End Class
