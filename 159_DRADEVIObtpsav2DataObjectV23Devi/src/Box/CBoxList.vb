' Defines two typed lists of CBoxInfo with the same members, one for relay boxes and one for
' bulletin board boxes, each backed by the ArrayList that CollectionBase exposes as List. Copy
' builds a list of independent CBoxInfo copies, and Equals compares position by position with the
' typed CBoxInfo overload. Contains, IndexOf and Remove go through ArrayList, which matches by
' Object.Equals; CBoxInfo only overloads Equals, so these find the same instance and not an equal
' copy.
Imports System.Xml.Serialization


Namespace Box

    'Relay Box list
    <XmlType(Namespace:="DataObjectV23.Device.Box")> _
    Public Class CRelayBoxList
        Inherits CollectionBase

        ''' <summary>
        ''' An index outside 0 to Count - 1 makes the ArrayList throw ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CBoxInfo
            Get
                Return CType(List(index), CBoxInfo)
            End Get
            Set(ByVal Value As CBoxInfo)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CBoxInfo) As Integer
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CBoxInfo) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CBoxInfo)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' ArrayList.Contains uses Object.Equals, so a Copy of an element held here is not found.
        ''' </summary>
        Public Function Contains(ByVal value As CBoxInfo) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' An empty list gives an empty copy; the result has this same list type, so a copied relay
        ''' list is still a CRelayBoxList.
        ''' </summary>
        Public Function Copy() As CRelayBoxList

            Dim objDest As New CRelayBoxList()
            For i As Integer = 0 To Count - 1
                objDest.Add(Me(i).Copy)
            Next

            Return objDest

        End Function

        ''' <summary>
        ''' Order matters: lists holding the same boxes in a different order compare False, and a
        ''' Nothing element makes the element check throw.
        ''' </summary>
        Overloads Function Equals(ByVal objInfo As CRelayBoxList) As Boolean

            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False

            For i As Integer = 0 To Count - 1
                If objInfo(i).Equals(Me(i)) = False Then Return False
            Next

            Return True
        End Function
    End Class

    'Bulletin Board Box list
    <XmlType(Namespace:="DataObjectV23.Device.Box")> _
    Public Class CBulletinBoardBoxList
        Inherits CollectionBase

        Default Public Property Item(ByVal index As Integer) As CBoxInfo
            Get
                Return CType(List(index), CBoxInfo)
            End Get
            Set(ByVal Value As CBoxInfo)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CBoxInfo) As Integer
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CBoxInfo) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CBoxInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CBoxInfo) As Boolean
            Return List.Contains(value)
        End Function

        Public Function Copy() As CBulletinBoardBoxList

            Dim objDest As New CBulletinBoardBoxList()
            For i As Integer = 0 To Count - 1
                objDest.Add(Me(i).Copy)
            Next

            Return objDest

        End Function

        ''' <summary>
        ''' Same rules as the relay list: the counts must match, then CBoxInfo.Equals must hold at
        ''' each position.
        ''' </summary>
        Overloads Function Equals(ByVal objInfo As CBulletinBoardBoxList) As Boolean

            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False

            For i As Integer = 0 To Count - 1
                If objInfo(i).Equals(Me(i)) = False Then Return False
            Next

            Return True
        End Function
    End Class

End Namespace
