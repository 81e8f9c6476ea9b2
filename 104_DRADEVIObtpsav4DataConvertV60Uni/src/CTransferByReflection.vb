' 機能：共通処理を提供するクラス
''' <summary>
''' 共通処理を提供するクラス
''' </summary>
''' <remarks></remarks>
Public Class CTransferByReflection

    ' インスタンスメンバー

    ''' <summary>
    ''' 転記を行う
    ''' </summary>
    ''' <param name="inSource">変換元</param>
    ''' <param name="outTarget">変換先</param>
    Public Shared Sub Transfer(ByVal inSource As Object, ByRef outTarget As Object)

        '自クラスまたは子クラスを調べる
        Dim objDestType As Type = outTarget.GetType()
        ' The source type is needed both for the collection check below and to look up each source
        ' property by the destination property's name.
        Dim objSourceType As Type = inSource.GetType()


        ' 自分のプロパティ全てにループ
        Dim objPropertyInfoList() As Reflection.PropertyInfo
        ' Only the destination's public properties drive the copy, so source properties with no
        ' same-named destination property are ignored.
        objPropertyInfoList = objDestType.GetProperties()

        Dim objSourcePropertyInfo As Reflection.PropertyInfo
        Dim objStrValue As String
        Dim objObj1Value As Object
        Dim objObj2Value As Object

        Dim objBaseType As Type = objSourceType.BaseType
        'コレクションは回らない
        If objBaseType.Name.Equals("CollectionBase") = True Then
            ' When the source derives directly from CollectionBase, nothing is copied at all.
            ' Collection contents are not transferred item by item here.
            Exit Sub
        End If


        Dim objTmpPropertyInfo As Reflection.PropertyInfo
        For Each objTmpPropertyInfo In objPropertyInfoList

            ' 書込みできないプロパティは飛ばす
            If objTmpPropertyInfo.CanRead = False OrElse objTmpPropertyInfo.CanWrite = False Then
                ' A property must be both readable and writable on the destination. Read-only
                ' properties are skipped even if the source has a value for them.
                Continue For
            End If

            ' 自クラスと同じ名前を持つ変換元クラスのプロパティを捜す
            objSourcePropertyInfo = objSourceType.GetProperty(objTmpPropertyInfo.Name)

            ' 変換元にも変換先と同名のメンバーが在る場合、代入処理を実行する
            If objSourcePropertyInfo IsNot Nothing Then

                If objTmpPropertyInfo.PropertyType.Name.Equals("String") = True Then
                    ' Convert.ToString turns a Nothing source value into an empty string and turns
                    ' non-string values into their string form, so a destination String property
                    ' is always overwritten.
                    objStrValue = Convert.ToString(objSourcePropertyInfo.GetValue(inSource, Nothing))
                    objTmpPropertyInfo.SetValue(outTarget, objStrValue, Nothing)
                ElseIf objTmpPropertyInfo.PropertyType.IsValueType AndAlso objTmpPropertyInfo.PropertyType.IsAssignableFrom(objSourcePropertyInfo.PropertyType) Then
                    ' A value-type property is copied only when the source type can be assigned to
                    ' it. For example, an Integer destination with a Long source fails this test
                    ' and goes to the branch below instead.
                    objTmpPropertyInfo.SetValue(outTarget, objSourcePropertyInfo.GetValue(inSource, Nothing), Nothing)
                Else
                    ' Other non-string properties are never assigned here. The existing destination
                    ' object is filled in place by recursion, and if either side is Nothing
                    ' the destination keeps its current value.
                    objObj1Value = objSourcePropertyInfo.GetValue(inSource, Nothing)
                    ' The current destination value is read so that nested objects are filled in
                    ' place rather than replaced. The destination must already be holding an
                    ' instance for this to have any effect.
                    objObj2Value = objTmpPropertyInfo.GetValue(outTarget, Nothing)

                    If objObj1Value IsNot Nothing AndAlso objObj2Value IsNot Nothing Then
                        '再帰的に処理実行
                        Transfer(objObj1Value, objObj2Value)
                    Else
                        '何もしない
                    End If
                End If

            End If

        Next

    End Sub
End Class
