' Keeps an ordered, typed list of COperation entries on CollectionBase, adding a per-item Copy, a
' position-by-position Equals and two lookups. The lookups scan from the front and return the
' stored entry itself, so editing the result edits the list. IndexOf, Contains and Remove go
' through the inner list, which matches elements with Object.Equals rather than the typed
' COperation.Equals overload.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> _
    Public Class COperationList
        Inherits System.Collections.CollectionBase

        Public Sub New()
            MyBase.New()
        End Sub

        Public Default Property Item(ByVal index As Integer) As COperation
            Get
                Return CType(MyBase.List.Item(index), COperation)
            End Get
            Set(ByVal Value As COperation)
                MyBase.List.Item(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As COperation) As Integer
            Return MyBase.List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As COperation) As Integer
            Return MyBase.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As COperation)
            MyBase.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As COperation)
            MyBase.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As COperation) As Boolean
            Return MyBase.List.Contains(value)
        End Function

        ''' <summary>
        ''' Builds a new list of each entry's Copy in the same order, so editing the copy leaves
        ''' this list's entries untouched. A Nothing entry would throw here.
        ''' </summary>
        Public Function Copy() As COperationList
            Dim tmp As New COperationList
            Dim intLoop As Integer
            For intLoop = 0 To Me.Count - 1 Step 1
                tmp.Add(Me.Item(intLoop).Copy)
            Next
            Return tmp
        End Function

        ''' <summary>
        ''' Returns False for Nothing or for a different count, then compares the entries at each
        ''' position. The same entries in another order are therefore unequal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As COperationList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            Dim intLoop As Integer
            For intLoop = 0 To Me.Count - 1 Step 1
                If objInfo.Item(intLoop).Equals(Me.Item(intLoop)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' Returns the first entry whose Type equals _Type, or Nothing when none does. With two
        ''' PrintJob entries, only the one at the lower position is ever found.
        ''' </summary>
        Public Function GetItemByType(ByVal _Type As String) As COperation
            Dim intLoop As Integer
            For intLoop = 0 To Me.Count - 1 Step 1
                If Me.Item(intLoop).Type = _Type Then
                    Return Me.Item(intLoop)
                End If
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Uses the same first-match scan keyed on the Index text, so "2" matches an Index of "2"
        ''' but not "02".
        ''' </summary>
        Public Function GetItemByIndex(ByVal _Index As String) As COperation
            Dim intLoop As Integer
            For intLoop = 0 To Me.Count - 1 Step 1
                If Me.Item(intLoop).Index = _Index Then
                    Return Me.Item(intLoop)
                End If
            Next
            Return Nothing
        End Function

    End Class

End Namespace
