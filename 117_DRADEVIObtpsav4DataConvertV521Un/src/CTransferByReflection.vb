Imports System.Reflection
''' <summary>
''' すべてのプロパティを機械的に移送する。
''' </summary>
Public Class CTransferByReflection
    ''' <summary>
    ''' プロパティの値をコピー（移送）する
    ''' </summary>
    ''' <param name="inSource">移行元</param>
    ''' <param name="outTarget">移行先</param>
    Public Shared Sub Transfer(ByVal inSource As Object, ByRef outTarget As Object)
        Dim pInfo() As PropertyInfo
        Dim pSourceInfo As PropertyInfo

        ' Both objects must exist, because GetType is called on each of them.
        Dim SourceType As Type = inSource.GetType
        Dim TargetType As Type = outTarget.GetType
        pInfo = TargetType.GetProperties

        '生成先（移送先）のインスタンスからすべてのプロパティの情報を取得する。
        '生成元（移送元）のインスタンスから同じ名前のプロパティを見つけて値を取得する
        '生成先（移送先）に値をコピーする

        If SourceType.BaseType.Name.Equals("CollectionBase") Then
            ' A source whose direct base type is named CollectionBase is skipped entirely, so
            ' none of its entries are copied.
            Exit Sub
        End If

        Dim oSourceData As Object
        Dim oTargetData As Object

        ' A target property takes part only if it can be read and written and the source has a
        ' property with the same name. Types are not compared.
        For Each p As PropertyInfo In pInfo
            If (p.CanRead) AndAlso (p.CanWrite) Then
                pSourceInfo = SourceType.GetProperty(p.Name)
                If (pSourceInfo IsNot Nothing) Then
                    If p.PropertyType.Name.Equals("String") Then
                        ' Convert.ToString turns Nothing into an empty string and other values
                        ' into text. For example, 5 gives "5".
                        Dim sData As String = Convert.ToString(pSourceInfo.GetValue(inSource, Nothing))
                        p.SetValue(outTarget, sData, Nothing)
                    Else
                        '再帰構造
                        oSourceData = pSourceInfo.GetValue(inSource, Nothing)
                        oTargetData = p.GetValue(outTarget, Nothing)
                        ' Value-type values of a matching type are assigned directly. Any other
                        ' existing target object is filled recursively, and Nothing on either
                        ' side leaves the target property as it was.
                        If (oSourceData Is Nothing) OrElse (oTargetData Is Nothing) Then
                            Continue For
                        End If
                        If p.PropertyType.IsValueType AndAlso p.PropertyType.IsAssignableFrom(pSourceInfo.PropertyType) Then
                            p.SetValue(outTarget, oSourceData, Nothing)
                            Continue For
                        End If
                        Transfer(oSourceData, oTargetData)
                    End If
                End If
            End If
        Next
    End Sub
End Class
