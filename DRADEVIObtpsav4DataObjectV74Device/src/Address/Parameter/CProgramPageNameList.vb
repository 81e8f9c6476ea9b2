' Typed wrapper over CollectionBase that keeps CProgramPageName items in insertion order. It adds
' a deep copy, an ordered element-by-element equality test, and "any item" checks of the items'
' IsError and IsEdited flags. Every typed member forwards to the base List, so the base class's
' own checks apply. For example, Add or Insert with Nothing raises ArgumentNullException.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common
Namespace Address.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> Public Class CProgramPageNameList
        Inherits System.Collections.CollectionBase

        Public Sub New()
        End Sub

        Default Public Property Item(ByVal index As Integer) As CProgramPageName
            Get
                Return MyBase.List.Item(index)
            End Get
            Set(ByVal Value As CProgramPageName)
                MyBase.List.Item(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CProgramPageName) As Integer
            Return MyBase.List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CProgramPageName) As Integer
            Return MyBase.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CProgramPageName)
            MyBase.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CProgramPageName)
            MyBase.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CProgramPageName) As Boolean
            Return MyBase.List.Contains(value)
        End Function

        Public Function Copy() As CProgramPageNameList
            Dim tmpObjInfo As New CProgramPageNameList 'Return Value
            Dim ii As Integer

            For ii = 0 To Count - 1
                ' Each element is duplicated through its own Copy, so the new list shares no
                ' elements with this one. An empty list yields an empty list.
                tmpObjInfo.Add(Item(ii).Copy)
            Next
            Return tmpObjInfo
        End Function

        Overloads Function Equals(ByVal objInfo As CProgramPageNameList) As Boolean
            Dim ii As Integer

            If objInfo Is Nothing Then Return False
            ' Different counts return False before any element is compared, for example 2 items
            ' against 3. With equal counts, items are compared pair by pair at the same index, so
            ' the same items in a different order are unequal.
            If objInfo.Count <> Me.Count Then Return False
            For ii = 0 To Me.Count - 1
                If objInfo.Item(ii).Equals(Me.Item(ii)) = False Then Return False
            Next
            Return True
        End Function

        Public Function IsError() As Boolean
            Dim ii As Integer

            For ii = 0 To Count - 1
                ' Stops at the first item that reports an error. An empty list reports no error.
                ' IsEdited below follows the same rule for edits.
                If Item(ii).IsError Then Return True
            Next
            Return False
        End Function

        Public Function IsEdited() As Boolean
            Dim ii As Integer

            For ii = 0 To Count - 1
                If Item(ii).IsEdited Then Return True
            Next
            Return False
        End Function
    End Class
End Namespace
