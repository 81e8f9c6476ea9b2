' Copies property values from one object onto another by matching public property names through
' reflection, descending into nested objects. Transfer fills the existing target in place rather
' than creating objects, so nested reference properties on the target must already hold instances
' to receive values. A source whose direct base type is named CollectionBase is left uncopied.
Imports System.Diagnostics.CodeAnalysis


''' <summary>
''' Manager Class of Transfer 
''' </summary>
''' <remarks></remarks>
Public Class CTransferByReflection

#Region "[Transfer]"
    ''' <summary>
    ''' Data Transfer Process by Reflection Method Leveling Brutally Object 
    ''' </summary>
    ''' <param name="inSource"></param>
    ''' <param name="outTarget"></param>
    ''' <remarks></remarks>
    <SuppressMessage("Microsoft.Maintainability", "CA1506:AvoidExcessiveClassCoupling")> _
    Public Shared Sub Transfer(ByVal inSource As Object, ByRef outTarget As Object)
        Dim atri As System.Type = outTarget.GetType
        Dim ptri As System.Type = inSource.GetType
        Dim pis() As System.Reflection.PropertyInfo = atri.GetProperties
        ' For a source whose direct base type is CollectionBase, nothing is copied, so collection
        ' contents are skipped at the top level and inside nested properties reached by recursion.
        If ptri.BaseType.Name.Equals("CollectionBase") Then
        Else
            Dim pi1, pi2 As System.Reflection.PropertyInfo
            For Each pi1 In pis
                'Setter/Getterが存在する場合のみ処理
                If (pi1.CanRead AndAlso pi1.CanWrite) Then

                    '変数名を指定してPropertyInfo取得
                    pi2 = ptri.GetProperty(pi1.Name)

                    If (pi2 IsNot Nothing) Then
                        ' A String property is assigned here. A Nothing source value
                        ' becomes an empty string through Convert.ToString.
                        If pi1.PropertyType.Name.Equals("String") Then


                            Dim value As String = Convert.ToString(pi2.GetValue(inSource, Nothing))
                            pi1.SetValue(outTarget, value, Nothing)
                        ElseIf pi1.PropertyType.IsValueType AndAlso pi1.PropertyType.IsAssignableFrom(pi2.PropertyType) Then
                            ' A value type is assigned only when the target type accepts the
                            ' source type. For example, an Integer source for a Long target, or
                            ' two different enum types, falls through to the branch below.
                            pi1.SetValue(outTarget, pi2.GetValue(inSource, Nothing), Nothing)
                        Else

                            Dim value As Object = pi2.GetValue(inSource, Nothing)
                            Dim value2 As Object = pi1.GetValue(outTarget, Nothing)
                            If value IsNot Nothing AndAlso value2 IsNot Nothing Then
                                ' Recursion fills the target's existing nested object in place.
                                ' Mismatched value types arrive here as boxed values with no
                                ' writable properties, so they stay unchanged. A target property
                                ' that is Nothing also stays Nothing.
                                Transfer(value, value2)
                            End If
                        End If
                    End If
                End If


            Next

        End If


    End Sub
#End Region

End Class
