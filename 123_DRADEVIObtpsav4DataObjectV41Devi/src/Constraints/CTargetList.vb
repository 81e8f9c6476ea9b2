' Keeps an ordered, strongly typed list of CTargetInf entries on CollectionBase, and its typed Add
' and default Item indexer let XmlSerializer read and fill it. Copy produces a deep duplicate by
' running CTargetInf.Copy on every entry in order. Equals walks both lists by position using
' CTargetInf.Equals, so two lists holding the same targets in a different order compare unequal.
' IndexOf, Contains and Remove instead go through the inner list, which matches entries by
' Object.Equals.
Imports System.Xml.Serialization

Namespace Constraints
    <XmlType(Namespace:="DataObjectV41.Device.Constraints")> _
    Public Class CTargetList
        Inherits System.Collections.CollectionBase
        '--------------------------------------------------------------------
        ' CTargetList\functions
        '--------------------------------------------------------------------
#Region "Constructor/Destructor"
        '=========================================================================
        ' Constructor/Destructor
        '=========================================================================
        '-------------------------------------------------------------------------
        ' CTargetList.New
        '-------------------------------------------------------------------------
        Public Sub New()
            ' nothing
        End Sub
#End Region 'Constructor/Destructor
#Region "Functions"
        '=========================================================================
        ' Functions
        '=========================================================================
        '-------------------------------------------------------------------------
        ' CTargetList.Item
        '-------------------------------------------------------------------------
        Default Public Property Item(ByVal index As Integer) As CTargetInf
            Get    '--- For Getting
                ' The index must lie in 0..Count-1; otherwise CollectionBase raises
                ' ArgumentOutOfRangeException, for example index 0 on an empty list.
                Return (CType(List(index), CTargetInf))
            End Get
            Set(ByVal Value As CTargetInf)    '--- For Setting
                ' CollectionBase validation rejects Nothing with ArgumentNullException, so every
                ' entry Equals reaches through this indexer or Add is an object it can call Equals
                ' on.
                List(index) = Value
            End Set
        End Property
        '-------------------------------------------------------------------------
        ' CTargetList.Add
        '-------------------------------------------------------------------------
        Public Function Add(ByVal value As CTargetInf) As Integer
            ' Returns the index given to the new entry, equal to Count before the call; the same
            ' object may be added more than once.
            Add = List.Add(value)
        End Function
        '-------------------------------------------------------------------------
        ' CTargetList.IndexOf
        '-------------------------------------------------------------------------
        Public Function IndexOf(ByVal value As CTargetInf) As Integer
            ' CTargetInf only overloads Equals with a typed parameter and does not override
            ' Object.Equals, so this lookup matches by reference: a Copy of a stored entry gives
            ' -1, even though CTargetInf.Equals would report it equal.
            IndexOf = List.IndexOf(value)
        End Function
        '-------------------------------------------------------------------------
        ' CTargetList.Insert
        '-------------------------------------------------------------------------
        Public Sub Insert(ByVal index As Integer, ByVal value As CTargetInf)
            ' Accepts an index from 0 to Count; Count appends, and the entries after the index
            ' shift up by one.
            List.Insert(index, value)
        End Sub
        '-------------------------------------------------------------------------
        ' CTargetList.Remove
        '-------------------------------------------------------------------------
        Public Sub Remove(ByVal value As CTargetInf)
            ' Uses the same reference matching as IndexOf and removes only the first occurrence;
            ' CollectionBase raises ArgumentException when the object is not present.
            List.Remove(value)
        End Sub
        '-------------------------------------------------------------------------
        ' CTargetList.Contains
        '-------------------------------------------------------------------------
        Public Function Contains(ByVal value As CTargetInf) As Boolean
            ' Reference matching again: for a stored entry x, Contains(x) is True but
            ' Contains(x.Copy()) is False.
            Contains = List.Contains(value)
        End Function
        '-------------------------------------------------------------------------
        ' CTargetList.Copy
        '-------------------------------------------------------------------------
        Public Overloads Function Copy() As CTargetList
            Dim myDstInf As New CTargetList()
            Dim cnt As Integer
            For cnt = 0 To Count - 1 Step 1
                ' Each CTargetInf.Copy also copies that target's value list and range, so the
                ' result shares no list or range objects with this list.
                myDstInf.Add(Me.Item(cnt).Copy)
            Next cnt
            Return (myDstInf)
        End Function
        '-------------------------------------------------------------------------
        ' CTargetList.Equals
        '-------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CTargetList) As Boolean
            Dim i As Integer
            ' Nothing compares unequal instead of raising an exception.
            If objInfo Is Nothing Then
                Return (False)
            End If
            If objInfo.Count <> Me.Count Then
                Return (False)
            End If
            For i = 0 To Count - 1 Step 1
                ' Uses the typed CTargetInf.Equals, which compares all seven properties, so this
                ' is value equality, unlike Contains and IndexOf; two empty lists are equal.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return (False)
                End If
            Next i
            Return (True)
        End Function
#End Region 'Functions
    End Class
End Namespace
