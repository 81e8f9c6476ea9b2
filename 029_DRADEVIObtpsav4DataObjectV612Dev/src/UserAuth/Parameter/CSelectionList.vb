' Wraps CollectionBase as a list of CSelectionData, giving typed indexing, add, insert, remove and
' search. Copy and Equals work item by item, handing each step to that item's own Copy or Equals.
Imports System.Xml.Serialization
Namespace UserAuth.Parameter
    <XmlType(Namespace:="DataObjectV612.Device.UserAuth.Parameter")>
    Public Class CSelectionList
        Inherits CollectionBase
        '----< Constructor Process >--------------------------------------------
#Region "Constructor Process"
        Public Sub New()
        End Sub

#End Region

        '----< Property Process >------------------------------------------------
#Region "Property Process"
        ''' <summary>
        ''' Casts the stored object back to CSelectionData; an index outside 0 to Count - 1 throws
        ''' ArgumentOutOfRangeException from the underlying list.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CSelectionData
            Get
                Return CType(Me.List(index), CSelectionData)
            End Get
            Set(ByVal Value As CSelectionData)
                Me.List(index) = Value
            End Set
        End Property
#End Region

        '----< Method Process >--------------------------------------------------
#Region "Method Process"

        Public Function Add(ByVal value As CSelectionData) As Integer
            Return Me.List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Remove and Contains use Object.Equals, which CSelectionData does not override,
        ''' so they find the same instance, not an equal copy made by Copy.
        ''' </summary>
        Public Function IndexOf(ByVal value As CSelectionData) As Integer
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CSelectionData)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CSelectionData)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CSelectionData) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' <summary>
        ''' Builds a new list of item copies in the same order; an empty list yields an empty list,
        ''' and a Nothing item throws.
        ''' </summary>
        Public Function Copy() As CSelectionList
            Dim LocalVar As New CSelectionList
            Dim intLoopCnt As Integer
            For intLoopCnt = 0 To Me.Count - 1
                LocalVar.Add(Me.Item(intLoopCnt).Copy)
            Next
            Return (LocalVar)
        End Function

        ''' <summary>
        ''' Returns True only when the counts match and every position holds an equal item, so the
        ''' same items in a different order compare unequal. Two empty lists are equal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSelectionList) As Boolean
            Dim intLoopCnt As Integer
            If (objInfo Is Nothing) Then
                Return (False)
            End If

            If Not (objInfo.Count = Me.Count) Then
                Return (False)
            End If

            For intLoopCnt = 0 To Me.Count - 1
                If Not (objInfo.Item(intLoopCnt).Equals(Me.Item(intLoopCnt))) Then
                    Return (False)
                End If
            Next
            Return (True)
        End Function

#End Region

    End Class
End Namespace
