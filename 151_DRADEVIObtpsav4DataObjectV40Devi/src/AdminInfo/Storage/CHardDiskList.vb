' A typed collection of CHardDisk built on CollectionBase; the typed Add and integer indexer let
' XmlSerializer treat it as a list of CHardDisk elements. Copy produces a deep copy, and Equals
' compares the lists element by element in order.
Imports System.Xml.Serialization

Namespace AdminInfo.Storage
    ''' <summary>
    ''' Kalkan版ハードディスクコレクション
    ''' </summary>
    <XmlType(Namespace:="DataObjectV40.Device.AdminInfo.Storage")> _
    Public Class CHardDiskList
        Inherits CollectionBase

        'コンストラクタ
        Public Sub New()
        End Sub

        'Indexer
        Default Public Property Item(ByVal index As Integer) As CHardDisk
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException from the
                ' underlying list.
                Return CType(List(index), CHardDisk)
            End Get
            Set(ByVal value As CHardDisk)
                List(index) = value
            End Set
        End Property

        'Add
        Public Function Add(ByVal value As CHardDisk) As Integer
            ' Returns the position the disk was stored at, which is the old Count.
            Return (List.Add(value))
        End Function

        'IndexOf
        Public Function IndexOf(ByVal value As CHardDisk) As Integer
            ' IndexOf, Contains and Remove go through the untyped list, which matches items with
            ' Object.Equals. CHardDisk only overloads Equals with a typed parameter, so a separate
            ' object with equal fields is not found.
            Return (List.IndexOf(value))
        End Function

        'Insert
        Public Sub Insert(ByVal index As Integer, ByVal value As CHardDisk)
            List.Insert(index, value)
        End Sub

        'Remove
        Public Sub Remove(ByVal value As CHardDisk)
            List.Remove(value)
        End Sub

        'Contains
        Public Function Contains(ByVal value As CHardDisk) As Boolean
            Return (List.Contains(value))
        End Function

        'コピー
        Public Function Copy() As CHardDiskList

            Dim objNew As New CHardDiskList()
            For i As Integer = 0 To Count - 1
                ' Each element is copied through CHardDisk.Copy. The new list keeps the same order
                ' and shares no disk objects with this one.
                objNew.Add(Me.Item(i).Copy())
            Next
            Return objNew

        End Function

        '等価比較メソッド
        Public Function Equals(ByVal objInfo As CHardDiskList) As Boolean

            If objInfo Is Nothing Then Return False
            ' Order matters: [A, B] and [B, A] with differing disks give False. Two empty lists
            ' skip the loop and give True.
            If objInfo.Count <> Me.Count Then Return False

            For i As Integer = 0 To Count - 1
                If Not objInfo(i).Equals(Item(i)) Then Return False
            Next
            Return True

        End Function

    End Class
End Namespace
