' Typed list of CTraySetting on CollectionBase; each typed member forwards to the base List, which
' rejects Nothing items. Copy builds a new collection from each item's Copy in order. Equals
' requires equal counts and pairwise equal items at each position, reaching through each tray's
' nested special size. IndexOf, Contains and Remove use the base list's Object equality, which
' matches trays by reference.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' -----------------------------------------------------------------------------
    ''' Project	 : DataObjectV32
    ''' Class	 : Device.AdminSetting.Permanent.Parameter.CTraySettingCollection
    ''' 
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' CTraySettingオブジェクトのコレクションです
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' 	2006/01/27	    新規作成
    ''' </history>
    ''' -----------------------------------------------------------------------------
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent.Parameter")>
    Public Class CTraySettingCollection : Inherits CollectionBase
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
        ''' 	2006/01/27	    新規作成
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Default Public Property Item(ByVal index As Integer) As CTraySetting
            Get
                ' The stored Object is cast back to CTraySetting; an index outside 0 to Count - 1
                ' throws ArgumentOutOfRangeException.
                Return DirectCast(Me.List.Item(index), CTraySetting)
            End Get
            Set(ByVal Value As CTraySetting)
                ' Nothing is refused by the base validation with ArgumentNullException.
                Me.List(index) = Value
            End Set
        End Property

#End Region

#Region "コンストラクタ/デストラクタ"

#End Region

#Region "パブリックメソッド"

        ''' <summary>項目の追加</summary>
        Public Function Add(ByVal value As CTraySetting) As Integer
            ' Returns the index of the appended tray, which is the previous Count.
            Return Me.List.Add(value)
        End Function

        ''' <summary>項目のインデックスの取得</summary>
        Public Function IndexOf(ByVal value As CTraySetting) As Integer
            ' Finds by reference, so a content-equal copy gives -1.
            Return Me.List.IndexOf(value)
        End Function

        ''' <summary>指定位置への項目の挿入</summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CTraySetting)
            ' index may be from 0 to Count; inserting at Count appends.
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>項目の削除</summary>
        Public Sub Remove(ByVal value As CTraySetting)
            ' Removes that instance only; one not in the list makes the base class throw
            ' ArgumentException.
            Me.List.Remove(value)
        End Sub

        ''' <summary>項目が含まれるかどうか</summary>
        Public Function Contains(ByVal value As CTraySetting) As Boolean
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
        Public Function Copy() As CTraySettingCollection
            Dim NewCollection As New CTraySettingCollection

            For i As Integer = 0 To Me.Count - 1 'コピーしたオブジェクトの追加
                ' Each tray goes through CTraySetting.Copy, which also copies its nested special
                ' size.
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
        Public Overloads Function Equals(ByVal objInfo As CTraySettingCollection) As Boolean
            ' A missing collection compares as unequal instead of throwing.
            If objInfo Is Nothing Then
                Return False
            End If

            ' Equal counts are required before the pairwise loop, which keeps indexing within
            ' objInfo; two empty collections are equal.
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For i As Integer = 0 To Me.Count - 1 '各要素の内容確認
                ' Compared position by position, so the same trays in another order are unequal.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next

            Return True
        End Function

#End Region

#Region "パブリックデリゲート"

#End Region

#Region "パブリックイベント"

#End Region


    End Class

End Namespace
