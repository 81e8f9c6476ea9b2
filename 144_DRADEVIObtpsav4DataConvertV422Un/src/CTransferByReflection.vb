' Copies property values into an object of possibly different type by pairing same-named public
' properties through reflection. For each readable and writable target property, Transfer does one
' of three things: it writes the source value as text, assigns a matching value type, or recurses
' into nested objects that both sides already hold. Nothing is created on the target side.
Imports System.Reflection

''' <summary>
''' リフレクションを使用してデータを転送する。<para/>
''' リフレクション情報は、すべてフレームワークのリフレクション機能を使用して、クラス移行元、移行先それぞれから取得する。<para/>
''' このため、すべてのプロパティにて移送不可能なデータ型を使用してはなりません。<para/>
''' 例 : CVisualStudio5.Device.CStreamFile()、ファイル読み込みが許可されていない環境は実行不能
''' </summary>
''' <remarks></remarks>
Public Class CTransferByReflection

#Region " Shared メソッド一覧 "

    ''' <summary>
    ''' リフレクションを使用してデータを転送する。転送元、先の型が異なる場合、無視する。
    ''' </summary>
    ''' <param name="inSource">変換元のデータオブジェクト</param>
    ''' <param name="outTarget">変換先のデータオブジェクト</param>
    ''' <remarks></remarks>
    Public Shared Sub Transfer(ByVal inSource As Object, ByRef outTarget As Object)

        Dim orgInstance As Object
        Dim newInstance As Object

        'すべてのPubricプロパティに対してループする
        Dim targetType As Type = outTarget.GetType()
        ' Both arguments must be non-Nothing, because GetType is called on each before any other
        ' check.
        Dim sourceType As Type = inSource.GetType()

        ' The CollectionBase test that follows checks only the source's direct base type, by name.
        ' A collection that inherits CollectionBase through another class is walked like any
        ' object.
        Dim aryTargetProperties As PropertyInfo() = targetType.GetProperties()

        'コレクション型は既存操作で対応してください
        If sourceType.BaseType.Name.Equals("CollectionBase") Then Return

        Dim propTarget As PropertyInfo
        'プロパティ分だけループ
        For Each propTarget In aryTargetProperties
            If Not (propTarget.CanRead AndAlso propTarget.CanWrite) Then Continue For
            Dim propSource As PropertyInfo
            propSource = sourceType.GetProperty(propTarget.Name) '移行元のプロパティを取得
            If propSource Is Nothing Then Continue For

            '文字列型は単純転送し、ループを繰り返さない 
            If propTarget.PropertyType.Name.Equals("String") Then
                ' Any source property type is turned into text here. For example, an Integer
                ' source of 5 writes "5" to a String target.
                Dim desc As String
                desc = Convert.ToString(propSource.GetValue(inSource, Nothing))
                propTarget.SetValue(outTarget, desc, Nothing)
                Continue For
            End If
            ' IsAssignableFrom is strict for value types. An Integer source does not fill a Long
            ' target, and that property is left as it was.
            If propTarget.PropertyType.IsValueType AndAlso propTarget.PropertyType.IsAssignableFrom(propSource.PropertyType) Then
                propTarget.SetValue(outTarget, propSource.GetValue(inSource, Nothing), Nothing)
                Continue For
            End If

            'それ以外、参照型(コレクション、ディクショナリを除く)の派生を探る
            orgInstance = propSource.GetValue(inSource, Nothing)
            newInstance = propTarget.GetValue(outTarget, Nothing)
            If orgInstance Is Nothing OrElse newInstance Is Nothing Then Continue For
            Transfer(orgInstance, newInstance)
        Next

    End Sub

#End Region

End Class
