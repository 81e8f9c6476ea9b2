' A typed collection of CLinkButton built on CollectionBase, whose inner List does the storage.
' The methods here only cast to and from CLinkButton, while Copy and Equals work element by
' element.
Namespace UserAuth.Parameter
    ''' <summary>
    ''' リンクボタンのコレクション
    ''' </summary>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.UserAuth.Parameter")> _
    Public Class CLinkButtonList : Inherits CollectionBase

    #Region "Constructor"
        Public Sub New()
            MyBase.New()
        End Sub
    #End Region

    #Region "Define Operator"
        Public Default Property Item(ByVal index As Integer) As CLinkButton
            Get
                ' The cast cannot fail for stored items, because Add, Insert and this setter
                ' accept only CLinkButton and CollectionBase rejects Nothing.
                Return CType(List(index), CLinkButton)
            End Get
            Set(ByVal Value As CLinkButton)
                List(index) = Value
            End Set
        End Property
    #End Region

    #Region "Public method"
        Public Function Add(ByVal value As CLinkButton) As Integer
            ' Returns the zero-based index of the new item, which equals the count before the
            ' call.
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CLinkButton) As Integer
            ' IndexOf, Remove and Contains go through the inner list, which matches with
            ' Object.Equals. CLinkButton does not override that method, so these find the same
            ' instance only, not an equal-valued copy.
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CLinkButton)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CLinkButton)
            ' CollectionBase throws ArgumentException when the item is not present.
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CLinkButton) As Boolean
            Return List.Contains(value)
        End Function

        Public Function Copy() As CLinkButtonList
            Dim target As New CLinkButtonList
            ' Each element is copied, so the new list shares no CLinkButton with this one; an
            ' empty list yields an empty copy.
            For i As Integer = 0 To Count - 1
                target.Add(Me.Item(i).Copy)
            Next
            Return target
        End Function

        Public Overloads Function Equals(ByVal objInfo As CLinkButtonList) As Boolean
            If objInfo Is Nothing Then Return False
            ' Order matters. Example: lists [A, B] and [B, A] both have Count 2 but fail the check
            ' at index 0.
            If objInfo.Count <> Count Then Return False
            For i As Integer = 0 To Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
            Next
            Return True
        End Function
    #End Region
    End Class
End Namespace
