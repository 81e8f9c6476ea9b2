' Typed list of CConsumable built on CollectionBase. The indexer and the Add, IndexOf, Insert,
' Remove and Contains wrappers forward to the inner list, so ordering, indexing and index checks
' come from CollectionBase. Copy and Equals work element by element through CConsumable's own Copy
' and Equals.
Option Explicit On 
Option Strict On
Imports System.Collections
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminInfo.Comsumable

Namespace AdminInfo

    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV61.Device.AdminInfo")> _
    Public Class CConsumableList
        Inherits CollectionBase


#Region "Member"

#End Region

#Region "Property"
        Default Public Property Item(ByVal index As Integer) As CConsumable
            Get
                ' CType casts the stored object back to CConsumable. An index outside 0 to Count
                ' minus 1 throws ArgumentOutOfRangeException from the inner list.
                Return CType(Me.List(index), CConsumable)
            End Get
            Set(ByVal value As CConsumable)
                Me.List(index) = value
            End Set
        End Property

#End Region

#Region "Search/Add/Delete"

        Public Function Add(ByVal value As CConsumable) As Integer
            ' Returns the index the item was placed at, which equals Count before the call.
            Return Me.List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CConsumable) As Integer
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CConsumable)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CConsumable)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CConsumable) As Boolean
            Return Me.List.Contains(value)
        End Function

        Public Function Copy() As CConsumableList
            Dim cpy As CConsumableList = New CConsumableList

            For i As Integer = 0 To Me.Count - 1
                ' Each element's own Copy is added in source order, so indexes match between the
                ' two lists. A Nothing element throws here.
                cpy.Add(Me.Item(i).Copy)
            Next
            Return cpy
        End Function

        Public Overloads Function Equals(ByVal objInfo As CConsumableList) As Boolean

            ' Returns False for Nothing rather than throwing; two empty lists pass the count check
            ' and compare True.
            If objInfo Is Nothing Then Return False

            ' カウントが異なる場合、比較しない
            If objInfo.Count <> Me.Count Then Return False

            ' カウントが同じ場合、１つずつ比較する
            For i As Integer = 0 To Me.Count - 1
                ' Compares position by position, so the same items in a different order compare
                ' False. The argument's element is the one whose Equals is called.
                If Not objInfo.Item(i).Equals(Item(i)) Then Return False
            Next
            Return True

        End Function

#End Region


    End Class

End Namespace
