' Typed list of CSubjectSetting built on CollectionBase, so every typed member forwards to the
' base List, whose validation rejects Nothing items. Copy builds a new collection from each item's
' Copy in the same order. Equals requires the same count and pairwise equal items position by
' position. IsError and IsEdited report whether any item is in an error or an edited state. The
' item type only overloads Equals rather than overriding Object.Equals, so the base lookups used
' by IndexOf, Contains and Remove match by reference, not by content.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' -----------------------------------------------------------------------------
    ''' Project	 : DataObjectV32
    ''' Class	 : Device.AdminSetting.Permanent.Parameter.CSubjectSettingCollection
    ''' 
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' CSubjectSettingオブジェクトのコレクションです
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' 	2006/01/27	新規作成
    '''     2006/02/02	CollectionBaseを継承  Indexerの追加
    '''                 [Equals]追加  [IsError]追加  [IsEdited]追加
    ''' </history>
    ''' -----------------------------------------------------------------------------
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent.Parameter")>
    Public Class CSubjectSettingCollection : Inherits CollectionBase

#Region "メンバー変数定義"

#End Region

#Region "プロパティ定義"
        ''' <summary>
        ''' インデックス指定による項目の取得
        ''' </summary>
        ''' <param name="index"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' 	2006/02/02	新規作成
        ''' </history>
        Default Public Property Item(ByVal index As Integer) As CSubjectSetting
            Get
                ' The base list stores Object, so the item is cast back; an index outside 0 to
                ' Count - 1 throws ArgumentOutOfRangeException.
                Return DirectCast(Me.List.Item(index), CSubjectSetting)
            End Get
            Set(ByVal Value As CSubjectSetting)
                ' Replaces the item at that position; Nothing is rejected by the base validation
                ' with ArgumentNullException.
                Me.List(index) = Value
            End Set
        End Property

#End Region

#Region "コンストラクタ/デストラクタ"

#End Region

#Region "パブリックメソッド"

        ''' <summary>項目の追加</summary>
        Public Function Add(ByVal value As CSubjectSetting) As Integer
            ' Returns the position at which the item was appended, which is the Count before the
            ' call.
            Return Me.List.Add(value)
        End Function

        ''' <summary>項目のインデックスの取得</summary>
        Public Function IndexOf(ByVal value As CSubjectSetting) As Integer
            ' Finds the item by reference: a different instance with identical content gives -1.
            Return Me.List.IndexOf(value)
        End Function

        ''' <summary>指定位置への項目の挿入</summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CSubjectSetting)
            ' index may range from 0 to Count; inserting at Count appends, and later items shift
            ' up by one.
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>項目の削除</summary>
        Public Sub Remove(ByVal value As CSubjectSetting)
            ' Removes only that same instance; an instance that is not in the list makes the base
            ' class throw ArgumentException.
            Me.List.Remove(value)
        End Sub

        ''' <summary>項目が含まれるかどうか</summary>
        Public Function Contains(ByVal value As CSubjectSetting) As Boolean
            ' Follows the same reference rule as IndexOf, so a content-equal copy is reported as
            ' not contained.
            Return Me.List.Contains(value)
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' 自身のコレクションと同一内容のコレクションを生成し返す(ディープコピー)
        ''' </summary>
        ''' <returns>生成されたコレクション</returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' 	2006/01/27	新規作成
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Function Copy() As CSubjectSettingCollection
            Dim NewCollection As New CSubjectSettingCollection

            'コピーしたオブジェクトの追加
            For i As Integer = 0 To Me.Count - 1
                ' Each item goes through CSubjectSetting.Copy, so the new collection holds new
                ' instances, edit flags included, and changing them does not touch this
                ' collection's items.
                NewCollection.Add(Me.Item(i).Copy)
            Next

            Return NewCollection
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' 自身のコレクションと、指定されたコレクションの内容が一致するか調べる
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' 	2006/01/27	新規作成
        '''     2006/02/02	変更
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CSubjectSettingCollection) As Boolean
            ' A missing collection is treated as unequal rather than causing an exception.
            If objInfo Is Nothing Then
                Return False
            End If

            ' Counts are checked first so the loop below never indexes past the end of objInfo;
            ' two empty collections are equal.
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For i As Integer = 0 To Me.Count - 1
                ' Order matters: the same items in a different order compare unequal, and the
                ' per-item Equals ignores edit flags.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then '各要素の内容確認
                    Return False
                End If
            Next

            Return True
        End Function
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' コレクション中に、エラーデータがあるかどうか
        ''' </summary>
        ''' <returns>
        ''' </returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' 	2006/03/06	新規作成
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Function IsError() As Boolean
            ' Stops at the first item in an error state; an empty collection returns False.
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).IsError = True Then Return True
            Next
            Return False
        End Function
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' コレクション中に編集データがあるかどうか
        ''' </summary>
        ''' <returns>
        ''' </returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' 	2006/02/10	新規作成
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Function IsEdited() As Boolean
            ' Uses each item's IsEdited with the same early exit, so a single Deleted item makes
            ' the whole collection count as edited.
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).IsEdited = True Then Return True
            Next
            Return False
        End Function

#End Region

#Region "パブリックデリゲート"

#End Region

#Region "パブリックイベント"

#End Region


    End Class

End Namespace
