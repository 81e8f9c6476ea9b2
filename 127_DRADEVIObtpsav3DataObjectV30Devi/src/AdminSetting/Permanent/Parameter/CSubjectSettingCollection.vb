' Keeps an ordered list of CSubjectSetting items on CollectionBase, with typed members for
' indexing, adding, inserting, removing and searching. Copy builds a new collection from each
' item's Copy, and Equals compares item by item in order. IsError and IsEdited report whether any
' item is in an error or edited state, and both return False for an empty list.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    <XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Permanent.Parameter")> _
Public Class CSubjectSettingCollection
        Inherits System.Collections.CollectionBase

        Public Sub New()
            MyBase.New()
        End Sub
        ''' <summary>
        '''   インデクサー
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CSubjectSetting
            Get
                ' An index outside 0 to Count - 1 raises ArgumentOutOfRangeException.
                Return CType(List.Item(index), CSubjectSetting)
            End Get
            Set(ByVal Value As CSubjectSetting)
                List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        '''   アイテムの追加
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns>追加先のインデックス</returns>
        Public Function Add(ByVal value As CSubjectSetting) As Integer
            ' Adding Nothing raises ArgumentNullException from CollectionBase validation.
            ' Otherwise the new item's zero-based position is returned.
            Return (List.Add(value))
        End Function

        ''' <summary>
        '''   インデックス取得
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns>あるなら対象インデックス ないなら-1</returns>
        Public Function IndexOf(ByVal value As CSubjectSetting) As Integer
            ' Matching uses Object.Equals(Object) rather than the typed Equals overload, so the
            ' content comparison defined below plays no part here. Contains matches the same way.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        '''   アイテムの挿入
        ''' </summary>
        ''' <param name="index"></param>
        ''' <param name="value"></param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CSubjectSetting)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        '''   アイテムの削除
        ''' </summary>
        ''' <param name="value"></param>
        Public Sub Remove(ByVal value As CSubjectSetting)
            ' Raises ArgumentException from CollectionBase when no item matches.
            List.Remove(value)
        End Sub

        ''' <summary>
        '''   指定のアイテムがリストにあるか
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns>あるならTrue</returns>
        Public Function Contains(ByVal value As CSubjectSetting) As Boolean
            Return (List.Contains(value))
        End Function

#Region "複写処理"
        ''' <summary>
        ''' 複写処理
        ''' </summary>
        ''' <returns>複写された自身のクローン</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSubjectSettingCollection
            Dim objNew As New CSubjectSettingCollection
            For i As Integer = 0 To Count - 1
                ' Each item is copied through CSubjectSetting.Copy, so the new collection holds
                ' new objects with the same values, edit flags included. A Nothing item raises
                ' NullReferenceException.
                objNew.Add(Me.Item(i).Copy())
            Next
            Return (objNew)
        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True:内容一致 False:内容不一致</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSubjectSettingCollection) As Boolean
            '引数がNULLなら、不一致として返します
            If (objInfo Is Nothing) Then Return (False)

            '要素数が異なっていたら、不一致として返します
            If (objInfo.Count <> Me.Count) Then Return (False)

            '全要素を比較し、異なっていたら不一致として返します
            For i As Integer = 0 To Me.Count - 1
                ' Items are paired by position, so the same items in a different order count as
                ' unequal. The item test ignores EditFlag.
                If (objInfo.Item(i).Equals(Me.Item(i)) = False) Then
                    Return (False)
                End If
            Next

            Return (True)
        End Function
#End Region

        ''' <summary>
        ''' エラーかを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            '全要素を比較し、エラーかを返す
            For i As Integer = 0 To Me.Count - 1
                ' Returns at the first item whose EditFlag is OnError or OnErrorDuplicate.
                If (Me.Item(i).IsError = True) Then
                    Return (True)
                End If
            Next
            Return (False)
        End Function

        ''' <summary>
        ''' 編集されているかを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            '全要素を比較し、編集されているかを返す
            For i As Integer = 0 To Me.Count - 1
                ' Returns at the first Modified, Appended or Deleted item. Registered and
                ' NotRegistered items do not count.
                If (Me.Item(i).IsEdited = True) Then
                    Return (True)
                End If
            Next
            Return (False)
        End Function


    End Class
End Namespace
