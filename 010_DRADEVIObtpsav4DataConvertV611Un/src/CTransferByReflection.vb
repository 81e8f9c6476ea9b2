' Copies property values from one object onto an existing object by reflection. Properties are
' matched by name and walked over the target's public properties. Strings and compatible value
' types are written directly, and other nested objects are copied by recursing into the object the
' target already holds.
Imports System.Collections
Imports System.Reflection

Public Class CTransferByReflection

    ''' <summary>
    ''' 参照元の値を参照先にコピーする（ディープコピー）
    ''' </summary>
    ''' <param name="inSource">[IN]値が格納されているオブジェクト（参照元）</param>
    ''' <param name="outTarget">[OUT] 値がコピーされるオブジェクト(参照先)</param>
    Public Shared Sub Transfer(ByVal inSource As Object, ByRef outTarget As Object)

        Dim objValueTypeSource As Object
        Dim objValueTypeTarget As Object

        Dim objPropertyInfoTarget As PropertyInfo
        Dim objPropertyInfoSource As PropertyInfo
        Dim strPropertyValueString As String
        ' Both objects must be non-null, because GetType is called on each before any check.
        Dim objTypeTarget As Type = outTarget.GetType()
        Dim objTypeSource As Type = inSource.GetType()
        Dim objPropertyInfoList() As PropertyInfo = objTypeTarget.GetProperties

        ' When the source's direct base type is named CollectionBase, nothing is copied at all.
        ' Collection items therefore are not transferred by this method.
        If objTypeSource.BaseType.Name.Equals("CollectionBase") Then
            Exit Sub
        End If

        For Each objPropertyInfoTarget In objPropertyInfoList
            If objPropertyInfoTarget.CanRead AndAlso objPropertyInfoTarget.CanWrite Then
                ' Only target properties that can be both read and written are considered. A
                ' source property with the same name must exist, otherwise the property is
                ' skipped.
                objPropertyInfoSource = objTypeSource.GetProperty(objPropertyInfoTarget.Name)
                If objPropertyInfoSource IsNot Nothing Then

                    ' ひとまず文字列型以外は再帰呼び出し
                    If objPropertyInfoTarget.PropertyType.Name.Equals("String") Then
                        ' Any source type is stored in its string form. For example, an Integer 5
                        ' becomes "5", and a Nothing value becomes an empty string through
                        ' Convert.ToString.
                        strPropertyValueString = Convert.ToString(objPropertyInfoSource.GetValue(inSource, Nothing))
                        objPropertyInfoTarget.SetValue(outTarget, strPropertyValueString, Nothing)
                    ElseIf objPropertyInfoTarget.PropertyType.IsValueType AndAlso objPropertyInfoTarget.PropertyType.IsAssignableFrom(objPropertyInfoSource.PropertyType) Then
                        objPropertyInfoTarget.SetValue(outTarget, objPropertyInfoSource.GetValue(inSource, Nothing), Nothing)
                    Else
                        ' Other non-string properties are never assigned. Their nested values
                        ' are copied into the object the target already holds, and the
                        ' property is skipped when either side is Nothing.
                        objValueTypeSource = objPropertyInfoSource.GetValue(inSource, Nothing)
                        objValueTypeTarget = objPropertyInfoTarget.GetValue(outTarget, Nothing)
                        If objValueTypeSource Is Nothing OrElse objValueTypeTarget Is Nothing Then
                            Continue For
                        End If

                        ' The recursion goes as deep as the object graph.
                        Transfer(objValueTypeSource, objValueTypeTarget)
                    End If

                End If
            End If
        Next

    End Sub

End Class
