''' <summary>
''' Copies property values from inSource onto outTarget by matching property names through
''' reflection. String targets receive Convert.ToString of the source value, so Nothing becomes ""
''' and 5 becomes "5". Value-type targets are copied only when the source type can be assigned to
''' them. Anything else recurses into the object already held by the target. Target properties that
''' cannot both be read and written are skipped, as are names missing from the source, null nested
''' targets, and sources whose direct base type is named CollectionBase. Both arguments must be
''' non-null, because GetType is called on each.
''' </summary>
Public Class CTransferByReflection
    ''' **************************************************************************************************
    ''' <summary>
    ''' 元から先にリフレクションで転送
    ''' </summary>
    ''' <param name="inSource">元オブジェクト</param>
    ''' <param name="outTarget">先オブジェクト</param>
    ''' <remarks>
    ''' ・outTargetにリフレクションで転送する。
    ''' </remarks>
    ''' <history>
    ''' </history>
    ''' **************************************************************************************************
    Public Shared Sub Transfer(ByVal inSource As Object, ByRef outTarget As Object)
        Dim oOut As Object
        Dim oIn As Object

        Dim propInfo As System.Reflection.PropertyInfo() = Nothing
        Dim propItemInfo As System.Reflection.PropertyInfo = Nothing
        Dim strValue As String
        Dim inType As Type
        Dim outType As Type
        outType = outTarget.GetType()
        inType = inSource.GetType()
        propInfo = outType.GetProperties
        ' Collectionクラスは転送しない
        If inType.BaseType.Name.Equals("CollectionBase") Then
            Exit Sub
        End If
        ' 転送元にないプロパティーは転送しない
        For Each prop As System.Reflection.PropertyInfo In propInfo
            If prop.CanRead AndAlso prop.CanWrite Then
                propItemInfo = inType.GetProperty(prop.Name)
                If Not propItemInfo Is Nothing Then
                    If prop.PropertyType.Name.Equals("String") Then
                        strValue = Convert.ToString(propItemInfo.GetValue(inSource, Nothing))
                        prop.SetValue(outTarget, strValue, Nothing)
                    ElseIf prop.PropertyType.IsValueType AndAlso prop.PropertyType.IsAssignableFrom(propItemInfo.PropertyType) Then
                        prop.SetValue(outTarget, propItemInfo.GetValue(inSource, Nothing), Nothing)
                    Else
                        oIn = propItemInfo.GetValue(inSource, Nothing)
                        oOut = prop.GetValue(outTarget, Nothing)
                        If Not oIn Is Nothing Then
                            If oOut Is Nothing Then
                                Continue For
                            End If
                            Transfer(oIn, oOut)
                        End If
                    End If
                End If
            End If
        Next
    End Sub
End Class
