' Keeps a list of COpenapiApplicationEntry objects on top of CollectionBase so it can be indexed
' and serialized as XML. Each collection member forwards to the inner list. Copy rebuilds the list
' from each entry's Copy, and Equals compares the counts first and then the entries by position.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' OpenapiAppを複数保持する為のクラス
    ''' </summary>
    <XmlType(Namespace:="DataObjectV52.Device.AdminSetting.Permanent.Parameter")> _
    Public Class COpenapiApplicationEntryList
        Inherits CollectionBase

        ''' <summary>
        ''' 初期化子
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' リスト内一件を参照する
        ''' </summary>
        <XmlElement(ElementName:="OpenapiApplicationEntry")> _
        Default Public Property Item(ByVal index As Integer) As COpenapiApplicationEntry
            Get
                ' An out-of-range index raises the inner list's ArgumentOutOfRangeException; the
                ' cast expects every stored item to be a COpenapiApplicationEntry.
                Return (CType(MyBase.List(index), COpenapiApplicationEntry))
            End Get
            Set(ByVal value As COpenapiApplicationEntry)
                MyBase.List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' リスト内一件を追加
        ''' </summary>
        Public Function Add(ByVal value As COpenapiApplicationEntry) As Integer
            ' Returns the new item's zero-based position, which equals Count before the add.
            Return (MyBase.List.Add(value))
        End Function

        ''' <summary>
        '''  リスト内一件の検索
        ''' </summary>
        Public Function IndexOf(ByVal value As COpenapiApplicationEntry) As Integer
            ' Searching, Remove and Contains use the inner list's Object.Equals matching; this
            ' class's typed Equals is not involved.
            Return (MyBase.List.IndexOf(value))
        End Function

        ''' <summary>
        ''' リストへの挿入
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As COpenapiApplicationEntry)
            MyBase.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Appの削除
        ''' </summary>
        Public Sub Remove(ByVal value As COpenapiApplicationEntry)
            ' Removing an item that is not in the list leaves it unchanged.
            MyBase.List.Remove(value)
        End Sub

        ''' <summary>
        ''' リスト内一件にあるか否か
        ''' </summary>
        Public Function Contains(ByVal value As COpenapiApplicationEntry) As Boolean
            Return (MyBase.List.Contains(value))
        End Function

        ''' <summary>
        ''' コピー作成
        ''' </summary>
        Public Function Copy() As COpenapiApplicationEntryList

            Dim work As New COpenapiApplicationEntryList()
            Dim idx As Integer

            ' For an empty list the loop body never runs, and an empty copy is returned.
            For idx = 0 To (Me.Count - 1)

                ' Adds the result of each entry's Copy rather than the original reference.
                work.Add(Me.Item(idx).Copy())

            Next idx

            Return work
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        Public Function Equals(ByVal objInfo As COpenapiApplicationEntryList) As Boolean
            ' A Nothing argument compares unequal instead of raising an error.
            If (objInfo Is Nothing) Then
                Return (False)
            End If

            ' Checking the counts first means both lists can be indexed up to Me.Count - 1 in the
            ' loop.
            If (Not objInfo.Count = Me.Count) Then
                Return (False)
            End If

            Dim idx As Integer
            With objInfo
                For idx = 0 To (Me.Count - 1)
                    ' Calls Equals on the argument's entry with this list's entry at the same
                    ' position, so the same entries in a different order compare unequal.
                    If (Not .Item(idx).Equals(Me.Item(idx))) Then
                        Return (False)
                    End If

                Next idx
            End With

            Return True
        End Function

    End Class

End Namespace
