' Typed list of CSuffixSetting on CollectionBase: the typed members forward to the base List,
' which rejects Nothing items. Copy fills a new collection with each item's Copy in order. Equals
' needs equal counts and pairwise equal items at each position. IsEdited and IsError tell whether
' any item is edited or in an error state. IndexOf, Contains and Remove go through the base list's
' Object equality, which for this item type matches by reference because its Equals is only an
' overload.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine

Namespace AdminSetting.Permanent.Parameter
    ''' -----------------------------------------------------------------------------
    ''' Project	 : DataObjectV32
    ''' Class	 : Device.AdminSetting.Permanent.Parameter.CSuffixSettingCollection
    ''' 
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' CSuffixSettingオブジェクトのコレクションです
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' 	2006/01/27	    新規作成
    ''' 	2006/02/06	引数を[index As Integer]に変更
    ''' </history>
    ''' -----------------------------------------------------------------------------
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent.Parameter")>
    Public Class CSuffixSettingCollection : Inherits CollectionBase

#Region "メンバー変数定義"

#End Region

#Region "プロパティ定義"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' インデックス指定による項目の取得
        ''' </summary>
        ''' <param name="index"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' 	2006/01/27	    新規作成
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Default Public Property Item(ByVal index As Integer) As CSuffixSetting
            Get
                ' The stored Object is cast back to CSuffixSetting; an index outside 0 to Count -
                ' 1 throws ArgumentOutOfRangeException.
                Return DirectCast(Me.List.Item(index), CSuffixSetting)
            End Get
            Set(ByVal Value As CSuffixSetting)
                ' Nothing cannot be stored here, because the base validation throws
                ' ArgumentNullException.
                Me.List(index) = Value
            End Set
        End Property

#End Region

#Region "コンストラクタ/デストラクタ"

#End Region

#Region "パブリックメソッド"

        ''' <summary>項目の追加</summary>
        Public Function Add(ByVal value As CSuffixSetting) As Integer
            ' The returned value is the new item's index, which equals the Count before the call.
            Return Me.List.Add(value)
        End Function

        ''' <summary>項目のインデックスの取得</summary>
        Public Function IndexOf(ByVal value As CSuffixSetting) As Integer
            ' Matches by reference, so an equal-content copy returns -1.
            Return Me.List.IndexOf(value)
        End Function

        ''' <summary>指定位置への項目の挿入</summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CSuffixSetting)
            ' index may be from 0 to Count; inserting at Count appends, and later items move up
            ' one position.
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>項目の削除</summary>
        Public Sub Remove(ByVal value As CSuffixSetting)
            ' Only the same instance is removed; an instance not in the list makes the base class
            ' throw ArgumentException.
            Me.List.Remove(value)
        End Sub

        ''' <summary>項目が含まれるかどうか</summary>
        Public Function Contains(ByVal value As CSuffixSetting) As Boolean
            ' Uses the same reference matching as IndexOf.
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
        ''' 	2006/01/27	    新規作成
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Overloads Function Copy() As CSuffixSettingCollection
            Dim NewCollection As New CSuffixSettingCollection

            For i As Integer = 0 To Me.Count - 1 'コピーしたオブジェクトの追加
                ' Each copy goes through CSuffixSetting.Copy, so the result shares no item
                ' instances with this collection and keeps each item's edit flag.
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
        ''' 	2006/01/27	    新規作成
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CSuffixSettingCollection) As Boolean
            ' A missing collection compares as unequal instead of throwing.
            If objInfo Is Nothing Then
                Return False
            End If

            ' Checking counts first keeps the loop within objInfo's bounds; two empty collections
            ' are equal.
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For i As Integer = 0 To Me.Count - 1 '各要素の内容確認
                ' Positions are compared pairwise, so reordering makes collections unequal; edit
                ' flags play no part.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next
            Return True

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
            For i As Integer = 0 To Me.Count - 1
                ' Returns at the first edited item; an empty collection gives False.
                If Me.Item(i).IsEdited = True Then Return True
            Next
            Return False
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
            For i As Integer = 0 To Me.Count - 1
                ' Returns at the first item in an error state; an empty collection gives False.
                If Me.Item(i).IsError = True Then Return True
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
