' Keeps an ordered, index-addressed list of CConsumable entries on top of CollectionBase. Its
' inner List does the storage, and each typed member passes straight through to it. Copy and
' Equals go entry by entry, handing off to each entry's own Copy and Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminInfo.Comsumable
Imports System.Xml.Serialization

Namespace AdminInfo
''' <summary>
''' 消耗品情報クラスリスト
''' </summary>
<XmlTypeAttribute([Namespace]:="DataObjectV42.Device.AdminInfo")> _
    Public Class CConsumableList
    Inherits CollectionBase

    ''' <summary>
    ''' プロパティ(インデクサ)
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As CConsumable
        Get
            ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException from the inner
            ' list.
            Item = CType(List.Item(index), CConsumable)
        End Get
        Set(ByVal Value As CConsumable)
            List.Item(index) = Value
        End Set
    End Property

    ''' <summary>
    ''' Add
    ''' </summary>
    Public Function Add(ByVal value As CConsumable) As Integer
        Add = List.Add(value)
    End Function

    ''' <summary>
    ''' IndexOf
    ''' </summary>
    Public Function IndexOf(ByVal value As CConsumable) As Integer
        IndexOf = List.IndexOf(value)
    End Function

    ''' <summary>
    ''' Insert
    ''' </summary>
    Public Sub Insert(ByVal index As Integer, ByVal value As CConsumable)
        List.Insert(index, value)
    End Sub

    ''' <summary>
    ''' Remove
    ''' </summary>
    Public Sub Remove(ByVal value As CConsumable)
        List.Remove(value)
    End Sub

    ''' <summary>
    ''' Contains
    ''' </summary>
    Public Function Contains(ByVal value As CConsumable) As Boolean
        Contains = List.Contains(value)
    End Function

    ''' <summary>
    ''' インスタンスコピー関数
    ''' </summary>
    Public Function Copy() As CConsumableList
        Dim objNew As New CConsumableList
        Dim i As Integer
        ' With Count 0 the loop is skipped and an empty list comes back. Otherwise the new list
        ' holds what each entry's own Copy returns, not the original entries.
        For i = 0 To Count - 1
            objNew.Add(Me.Item(i).Copy)
        Next
        Copy = objNew
    End Function

    ''' <summary>
    ''' インスタンス等価評価関数
    ''' </summary>
    Public Shadows Function Equals(ByVal objInfo As CConsumableList) As Boolean
        ' A Nothing argument gives False instead of an exception.
        If objInfo Is Nothing Then
            Equals = False
            Exit Function
        End If
        Dim i As Integer
        ' Entries are compared position by position, so the same entries in a different order make
        ' the lists unequal. Two empty lists are equal.
        If Not (objInfo.Count = Count) Then
            Equals = False
            Exit Function
        End If
        For i = 0 To Count - 1
            If Not (objInfo.Item(i).Equals(Me.Item(i))) Then
                Equals = False
                Exit Function
            End If
        Next
        Equals = True
    End Function

End Class

End Namespace
