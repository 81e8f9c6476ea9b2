' Keeps an ordered list of CVersion objects on top of CollectionBase. Its inner list does the
' storage, while the typed members cast to and from CVersion. Copy rebuilds the list from
' per-element copies, and Equals checks the count before comparing elements pairwise.
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo

    ''' <summary>
    ''' バージョン情報リスト
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObject.Device.AdminSetting.DetailInfo")> _
    Public Class CVersionCollection
        Inherits CollectionBase

        ''' <summary>
        ''' バージョン情報を取得します.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CVersion
            Get
                Return CType(Me.List(index), CVersion)
            End Get
            Set(ByVal Value As CVersion)
                ' Writes go through List, so CollectionBase rejects Nothing with
                ' ArgumentNullException and rejects an index outside 0 to Count - 1 with
                ' ArgumentOutOfRangeException.
                Me.List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' バージョン情報を追加します.
        ''' </summary>
        Public Function Add(ByVal value As CVersion) As Integer
            Return (Me.List.Add(value))
        End Function

        ''' <summary>
        ''' indexof
        ''' </summary>
        Public Function IndexOf(ByVal value As CVersion) As Integer
            ' The inner list matches items with Object.Equals, which CVersion does not override,
            ' so IndexOf, Contains and Remove find an item by reference. A value-equal copy gives
            ' -1 here.
            Return (Me.List.IndexOf(value))
        End Function

        ''' <summary>
        ''' 挿入
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CVersion)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Remove
        ''' </summary>
        Public Sub Remove(ByVal value As CVersion)
            ' CollectionBase throws ArgumentException if the item is not in the list.
            Me.List.Remove(value)
        End Sub

        ''' <summary>
        ''' 存在の有無
        ''' </summary>
        Public Function Contains(ByVal value As CVersion) As Boolean
            Return (Me.List.Contains(value))
        End Function

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' 現在のオブジェクトと同じ値を持つオブジェクトを生成します.
        ''' </summary>
        ''' <returns>生成された値を持つオブジェクト</returns>
        Public Function Copy() As CVersionCollection

            Dim objInfo As New CVersionCollection
            Dim ix As Integer
            For ix = 0 To Me.Count - 1
                objInfo.Add(Me(ix).Copy())
            Next

            Return objInfo

        End Function

        ''' <summary>
        ''' 指定されたオブジェクトと値が等しいかどうかを判定します.
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>値が等しい場合、Trueを返します.</returns>
        Public Function Equals(ByVal objInfo As CVersionCollection) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            Dim ix As Integer
            For ix = 0 To Me.Count - 1
                ' Order matters: the same two versions stored in swapped positions fail at index
                ' 0. Each pair is compared with CVersion's typed Equals, called on the argument's
                ' element.
                If Not objInfo.Item(ix).Equals(Me.Item(ix)) Then Return False
            Next
            Return True
        End Function
    End Class
End Namespace
