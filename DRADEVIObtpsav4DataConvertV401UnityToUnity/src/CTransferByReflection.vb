' Copies values between two objects of possibly different types by pairing public properties with
' equal names through reflection, and descends into sub-objects that both sides already hold. Only
' target properties with both a getter and a setter are written. The single recursive method never
' instantiates anything, so the caller fixes the shape of the target graph.
Imports System
Imports System.Runtime.CompilerServices
Imports System.Reflection

Public Class CTransferByReflection
    Public Shared Sub Transfer(ByVal inSource As Object, ByRef outTarget As Object)

        Dim tmpOutTarget As Object
        Dim tmpInSource As Object

        Dim names As Type = outTarget.GetType()
        Dim inSourceType As Type = inSource.GetType()

        Dim properties() As PropertyInfo = names.GetProperties()

        '判断是否是集合类型的东西
        If inSourceType.BaseType.Name.Equals("CollectionBase") Then
            ' The check looks only at the source's immediate base type name, so a class deriving
            ' from CollectionBase is left out at every level of recursion.
            Exit Sub
        End If

        ''定义属性实例和几个可能存在的作为参数的属性
        Dim targetPropertyInfo As PropertyInfo
        Dim propertyInfoSourceTmp As PropertyInfo
        Dim tmpStringValue As String


        '循环目标对象的所有属性,然后为它们赋值
        For Each targetPropertyInfo In properties

            '如果该属性能读写, 只对这样的属性赋值
            If targetPropertyInfo.CanRead AndAlso targetPropertyInfo.CanWrite Then
                '获取源对象对应的属性, 如果有则继续, 没有则处理下一个属性
                propertyInfoSourceTmp = inSourceType.GetProperty(targetPropertyInfo.Name)

                If Not propertyInfoSourceTmp Is Nothing Then

                    '如果类型都是String则赋值
                    If targetPropertyInfo.PropertyType.Name.Equals("String") Then
                        ' Every String target gets the textual form of the source value; for
                        ' example, a Boolean True in the source becomes "True".
                        tmpStringValue = Convert.ToString(propertyInfoSourceTmp.GetValue(inSource, Nothing))

                        targetPropertyInfo.SetValue(outTarget, tmpStringValue, Nothing)
                    ElseIf targetPropertyInfo.PropertyType.IsValueType AndAlso targetPropertyInfo.PropertyType.IsAssignableFrom(propertyInfoSourceTmp.PropertyType) Then
                        ' A direct copy needs a value-type target that can take the source type,
                        ' such as Short from Short. A Short target paired with an Integer source
                        ' is not assignable and goes to the recursive branch, where it is not set.
                        targetPropertyInfo.SetValue(outTarget, propertyInfoSourceTmp.GetValue(inSource, Nothing), Nothing)
                    Else
                        '获取源对象和目标对象的当前属性值
                        tmpInSource = propertyInfoSourceTmp.GetValue(inSource, Nothing)
                        tmpOutTarget = targetPropertyInfo.GetValue(outTarget, Nothing)
                        ' If either side is Nothing, the property is skipped rather than created
                        ' or cleared.
                        If tmpInSource Is Nothing OrElse tmpOutTarget Is Nothing Then
                            Continue For
                        End If

                        ' The recursion writes into the target's existing sub-object, so the new
                        ' values are visible through the target property without setting it again.
                        Transfer(tmpInSource, tmpOutTarget)
                    End If
                End If
            End If
        Next
        '结束设置所有属性的过程
    End Sub
End Class
