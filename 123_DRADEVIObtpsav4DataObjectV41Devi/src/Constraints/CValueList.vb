' Keeps an ordered, strongly typed list of CValueInf entries on CollectionBase, and its typed Add
' and default Item indexer let XmlSerializer read and fill it. CTargetInf and CTriggerInf each
' hold one of these as their list-valued holder. Copy duplicates every entry through
' CValueInf.Copy in order. Equals compares by position through CValueInf.Equals, so it ends up
' comparing the strings inside the entries. The lookup members go through the inner list and match
' by Object.Equals.
Imports System.Xml.Serialization

Namespace Constraints
    <XmlType(Namespace:="DataObjectV41.Device.Constraints")> _
    Public Class CValueList
        Inherits System.Collections.CollectionBase
        '--------------------------------------------------------------------
        ' CValueList\functions
        '--------------------------------------------------------------------
#Region "Constructor/Destructor"
        '=========================================================================
        ' Constructor/Destructor
        '=========================================================================
        '-------------------------------------------------------------------------
        ' CValueList.New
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
        ' CValueList.Item
        '-------------------------------------------------------------------------
        Default Public Property Item(ByVal index As Integer) As CValueInf
            Get    '--- For Getting
                ' The index must lie in 0..Count-1; otherwise CollectionBase raises
                ' ArgumentOutOfRangeException.
                Return (CType(List(index), CValueInf))
            End Get
            Set(ByVal Value As CValueInf)    '--- For Setting
                ' CollectionBase validation rejects Nothing with ArgumentNullException, so Equals
                ' can call into each entry stored through this indexer or Add.
                List(index) = Value
            End Set
        End Property
        '-------------------------------------------------------------------------
        ' CValueList.Add
        '-------------------------------------------------------------------------
        Public Function Add(ByVal value As CValueInf) As Integer
            ' Returns the position of the new entry, which is Count before the call; adding to a
            ' list of 2 returns 2, and duplicates are allowed.
            Add = List.Add(value)
        End Function
        '-------------------------------------------------------------------------
        ' CValueList.IndexOf
        '-------------------------------------------------------------------------
        Public Function IndexOf(ByVal value As CValueInf) As Integer
            ' CValueInf overloads Equals only for its own type and does not override
            ' Object.Equals, so this matches by reference: an entry built with the same string as
            ' a stored one gives -1.
            IndexOf = List.IndexOf(value)
        End Function
        '-------------------------------------------------------------------------
        ' CValueList.Insert
        '-------------------------------------------------------------------------
        Public Sub Insert(ByVal index As Integer, ByVal value As CValueInf)
            ' The index may be 0..Count; Count appends, and later entries move up one place.
            List.Insert(index, value)
        End Sub
        '-------------------------------------------------------------------------
        ' CValueList.Remove
        '-------------------------------------------------------------------------
        Public Sub Remove(ByVal value As CValueInf)
            ' Matches by reference like IndexOf and removes only the first occurrence;
            ' CollectionBase raises ArgumentException when the object is not in the list.
            List.Remove(value)
        End Sub
        '-------------------------------------------------------------------------
        ' CValueList.Contains
        '-------------------------------------------------------------------------
        Public Function Contains(ByVal value As CValueInf) As Boolean
            ' Reference matching applies here too, so an equal but separate CValueInf is not
            ' reported as contained.
            Contains = List.Contains(value)
        End Function
        '-------------------------------------------------------------------------
        ' CValueList.Copy
        '-------------------------------------------------------------------------
        Public Overloads Function Copy() As CValueList
            Dim myDstInf As New CValueList()
            Dim cnt As Integer
            For cnt = 0 To Count - 1 Step 1
                ' CValueInf.Copy also copies its CTargetValue, so the new list shares no entry or
                ' wrapper objects with this one.
                myDstInf.Add(Me.Item(cnt).Copy)
            Next cnt
            Return (myDstInf)
        End Function
        '-------------------------------------------------------------------------
        ' CValueList.Equals
        '-------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CValueList) As Boolean
            Dim i As Integer
            ' Nothing is reported as unequal rather than raising an exception.
            If objInfo Is Nothing Then
                Return (False)
            End If
            ' A count mismatch ends the comparison early; two empty lists fall through to True.
            If objInfo.Count <> Me.Count Then
                Return (False)
            End If
            For i = 0 To Count - 1 Step 1
                ' Order matters: values A,B against B,A fail at index 0 even though both lists
                ' hold the same strings.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return (False)
                End If
            Next i
            Return (True)
        End Function
#End Region 'Functions
    End Class
End Namespace
