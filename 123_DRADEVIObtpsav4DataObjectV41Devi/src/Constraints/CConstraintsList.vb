' Keeps an ordered, strongly typed list of CConstraintsInf entries on top of CollectionBase. The
' inner untyped list stores the items, and this class only casts them in and out. The typed Add
' and the default Item indexer give XmlSerializer a way to fill and read the collection, and the
' XmlType attribute places the type in the DataObjectV41.Device.Constraints namespace. Copy builds
' a new list by calling Copy on each entry in index order. Equals compares two lists entry by
' entry in that same order, so equality depends on position as well as content.
Imports System.Xml.Serialization

Namespace Constraints
    <XmlType(Namespace:="DataObjectV41.Device.Constraints")> _
    Public Class CConstraintsList
        Inherits System.Collections.CollectionBase
        '--------------------------------------------------------------------
        ' CConstraintsList\functions
        '--------------------------------------------------------------------
#Region "Constructor/Destructor"
        '=========================================================================
        ' Constructor/Destructor
        '=========================================================================
        '-------------------------------------------------------------------------
        ' CConstraintsList.New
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
        ' CConstraintsList.Item
        '-------------------------------------------------------------------------
        Default Public Property Item(ByVal index As Integer) As CConstraintsInf
            Get    '--- For Getting
                ' The read goes through the inner list, so an index below zero, or at or past
                ' Count, raises ArgumentOutOfRangeException from CollectionBase; with Count = 2,
                ' index 2 fails.
                Return (CType(List(index), CConstraintsInf))
            End Get
            Set(ByVal Value As CConstraintsInf)    '--- For Setting
                ' Replacing through List runs CollectionBase validation, which rejects Nothing
                ' with ArgumentNullException, so a slot written through this indexer holds an
                ' object.
                List(index) = Value
            End Set
        End Property
        '-------------------------------------------------------------------------
        ' CConstraintsList.Add
        '-------------------------------------------------------------------------
        Public Function Add(ByVal value As CConstraintsInf) As Integer
            ' Returns the zero-based position of the new entry, which is the Count before the
            ' call: adding to a list of 3 returns 3. The same object may be added twice, and
            ' Nothing is rejected by CollectionBase validation.
            Add = List.Add(value)
        End Function
        '-------------------------------------------------------------------------
        ' CConstraintsList.IndexOf
        '-------------------------------------------------------------------------
        Public Function IndexOf(ByVal value As CConstraintsInf) As Integer
            ' Returns -1 when no entry matches; the inner list matches through the entry's
            ' Object.Equals, not through the typed Equals overload used by this class's Equals.
            IndexOf = List.IndexOf(value)
        End Function
        '-------------------------------------------------------------------------
        ' CConstraintsList.Insert
        '-------------------------------------------------------------------------
        Public Sub Insert(ByVal index As Integer, ByVal value As CConstraintsInf)
            ' The index may equal Count, which appends; anything outside 0..Count raises
            ' ArgumentOutOfRangeException, and the entries from index onward move up by one.
            List.Insert(index, value)
        End Sub
        '-------------------------------------------------------------------------
        ' CConstraintsList.Remove
        '-------------------------------------------------------------------------
        Public Sub Remove(ByVal value As CConstraintsInf)
            ' Removes only the first matching entry; CollectionBase raises ArgumentException when
            ' the value is not in the list.
            List.Remove(value)
        End Sub
        '-------------------------------------------------------------------------
        ' CConstraintsList.Contains
        '-------------------------------------------------------------------------
        Public Function Contains(ByVal value As CConstraintsInf) As Boolean
            Contains = List.Contains(value)
        End Function
        '-------------------------------------------------------------------------
        ' CConstraintsList.Copy
        '-------------------------------------------------------------------------
        Public Overloads Function Copy() As CConstraintsList
            Dim myDstInf As New CConstraintsList()
            Dim cnt As Integer
            For cnt = 0 To Count - 1 Step 1
                ' Each entry is duplicated through its own Copy, so the new list holds new entry
                ' objects in the same order rather than references to this list's entries.
                myDstInf.Add(Me.Item(cnt).Copy)
            Next cnt
            Return (myDstInf)
        End Function
        '-------------------------------------------------------------------------
        ' CConstraintsList.Equals
        '-------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CConstraintsList) As Boolean
            Dim i As Integer
            ' A Nothing argument is reported as unequal instead of raising an exception.
            If objInfo Is Nothing Then
                Return (False)
            End If
            ' Lists of different length are unequal without any entry being examined; two empty
            ' lists pass this check and skip the loop, so they compare equal.
            If objInfo.Count <> Me.Count Then
                Return (False)
            End If
            For i = 0 To Count - 1 Step 1
                ' Calls Equals on the other list's entry, passing this list's entry, so the
                ' per-entry rule is that of CConstraintsInf; the first mismatch ends the loop with
                ' False.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return (False)
                End If
            Next i
            Return (True)
        End Function
#End Region 'Functions
    End Class
End Namespace
