' Copies property values between two objects by reflection, pairing public properties by name and
' starting from the target's type. Strings are converted with Convert.ToString, value types are
' copied when the types are compatible, and remaining properties are copied recursively into the
' instances the target already has. Unset nested objects on either side are skipped.
Imports System.Reflection

''' <summary>
''' CTransferByReflectionクラス
''' </summary>
''' <remarks></remarks>
Public Class CTransferByReflection

    ''' <summary>
    ''' データ転送
    ''' </summary>
    ''' <param name="inSource"></param>
    ''' <param name="outTarget"></param>
    ''' <remarks></remarks>
    Public Shared Sub Transfer(ByVal inSource As Object, ByRef outTarget As Object)
        ' The variable names are swapped in meaning: ObjSource is the target's type and ObjDest is
        ' the source's type.
        Dim ObjSource As Type = outTarget.GetType
        Dim ObjDest As Type = inSource.GetType
        Dim SProperties() As PropertyInfo = ObjSource.GetProperties
        Dim tProperty As PropertyInfo
        Dim SData As Object
        Dim DData As Object
        Dim tString As String

        If ObjDest.BaseType.Name.Equals("CollectionBase") Then
            System.Diagnostics.Debug.WriteLine("Don't transfer:" + ObjDest.FullName)
            Return
        End If

        For Each tPropSource As PropertyInfo In SProperties
            If tPropSource.CanRead AndAlso tPropSource.CanWrite Then
                ' GetProperty searches the source's public properties by name; a name found only
                ' on the target is skipped.
                tProperty = ObjDest.GetProperty(tPropSource.Name)
                If tProperty IsNot Nothing Then
                    If tPropSource.PropertyType.Name.Equals("String") Then
                        tString = Convert.ToString(tProperty.GetValue(inSource, Nothing))
                        tPropSource.SetValue(outTarget, tString, Nothing)
                    ElseIf tPropSource.PropertyType.IsValueType AndAlso tPropSource.PropertyType.IsAssignableFrom(tProperty.PropertyType) Then
                        tPropSource.SetValue(outTarget, tProperty.GetValue(inSource, Nothing), Nothing)
                    Else
                        ' Other non-string properties are never assigned. Their contents are copied
                        ' recursively into the instance the target already holds.
                        SData = tProperty.GetValue(inSource, Nothing)
                        DData = tPropSource.GetValue(outTarget, Nothing)
                        If SData Is Nothing OrElse DData Is Nothing Then
                            System.Diagnostics.Debug.WriteLine("Data Is Nothing :[" + tPropSource.Name + "]:" + tPropSource.PropertyType.Name)
                            Continue For
                        Else
                            ' Recursion depth follows the nesting of the object graph, and each
                            ' level repeats the collection check on its own nested source.
                            Transfer(SData, DData)
                        End If
                    End If
                End If
            Else
                Continue For
            End If
        Next
    End Sub

End Class
