' A typed list of CEnableCardType items built on CollectionBase, which XmlSerializer can read and
' write through the integer indexer and Add. Every member forwards to the base List, so
' CollectionBase's validation applies to each call. Copy and Equals build on each element's own
' Copy and Equals.
Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.Parameter

Namespace AdminSetting.Permanent.Parameter

    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Permanent.Parameter")>
    Public Class CEnableCardTypeList
        Inherits CollectionBase

        ''' <summary>
        ''' Indexes are zero-based. An index outside 0 to Count - 1 raises
        ''' ArgumentOutOfRangeException from the base list.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CEnableCardType
            Get
                Return CType(List(index), CEnableCardType)
            End Get
            Set(ByVal value As CEnableCardType)
                List(index) = value
            End Set
        End Property

        Public Sub New()
            MyBase.New()
        End Sub

        Public Function Add(ByVal value As CEnableCardType) As Integer
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CEnableCardType) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CEnableCardType)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CEnableCardType)
            ' The base list raises ArgumentException when value is not in the list.
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CEnableCardType) As Boolean
            Return List.Contains(value)
        End Function

        Public Function Copy() As CEnableCardTypeList
            Dim retItems As New CEnableCardTypeList

            ' Builds a new list from each element's Copy, so the result holds separate element
            ' objects in the same order.
            For i As Integer = 0 To MyBase.Count - 1
                retItems.Add(Me.Item(i).Copy)
            Next

            Return retItems

        End Function

        Public Function Equals(ByVal objInfo As CEnableCardTypeList) As Boolean

            If objInfo Is Nothing Then Return False

            If objInfo.Count <> MyBase.Count Then Return False

            For i As Integer = 0 To MyBase.Count - 1
                ' Elements are compared by position, so two lists holding the same items in a
                ' different order give False unless the element Equals says otherwise.
                If Not objInfo(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next

            Return True
        End Function

    End Class

End Namespace
