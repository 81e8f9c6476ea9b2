' A typed collection of CRam on top of CollectionBase; its typed Add and integer indexer let
' XmlSerializer read and write it as a list of CRam. Copy builds a deep copy, and Equals checks
' count and then elements in order.
Imports System.Xml.Serialization

Namespace AdminInfo.Storage
    ''' <summary>
    ''' Kalkan版RAMコレクション
    ''' </summary>
    <XmlType(Namespace:="DataObjectV40.Device.AdminInfo.Storage")> _
    Public Class CRamList
        Inherits CollectionBase

        'コンストラクタ
        Public Sub New()
        End Sub

        'Indexer
        Default Public Property Item(ByVal index As Integer) As CRam
            Get
                ' Throws ArgumentOutOfRangeException from the underlying list when index is
                ' outside 0 to Count - 1.
                Return CType(List(index), CRam)
            End Get
            Set(ByVal value As CRam)
                List(index) = value
            End Set
        End Property

        'Add
        Public Function Add(ByVal value As CRam) As Integer
            Return (List.Add(value))
        End Function

        'IndexOf
        Public Function IndexOf(ByVal value As CRam) As Integer
            ' Lookups through the untyped list use Object.Equals, which CRam does not override. A
            ' distinct CRam with identical fields therefore gives -1 here and False from Contains.
            Return (List.IndexOf(value))
        End Function

        'Insert
        Public Sub Insert(ByVal index As Integer, ByVal value As CRam)
            List.Insert(index, value)
        End Sub

        'Remove
        Public Sub Remove(ByVal value As CRam)
            List.Remove(value)
        End Sub

        'Contains
        Public Function Contains(ByVal value As CRam) As Boolean
            Return (List.Contains(value))
        End Function

        'コピー
        Public Function Copy() As CRamList

            Dim objNew As New CRamList()
            For i As Integer = 0 To Count - 1
                ' Each entry is duplicated with CRam.Copy, in the same order, so the two lists
                ' share no elements.
                objNew.Add(Me.Item(i).Copy())
            Next
            Return objNew

        End Function

        '等価比較メソッド
        Public Function Equals(ByVal objInfo As CRamList) As Boolean

            If objInfo Is Nothing Then Return False
            ' A list compared with Nothing or with a list of a different length is unequal. Two
            ' empty lists compare equal because the loop never runs.
            If objInfo.Count <> Me.Count Then Return False

            For i As Integer = 0 To Count - 1
                ' Uses the typed CRam.Equals, so the order of entries counts.
                If Not objInfo(i).Equals(Item(i)) Then Return False
            Next
            Return True

        End Function

    End Class
End Namespace
