' A typed list of CFunctionStatus entries built on CollectionBase, adding an element-wise Copy and
' an ordered Equals. Add, Insert, IndexOf, Remove and Contains forward to the inner list, which
' matches items with Object.Equals(Object). The typed Equals of CFunctionStatus is an overload,
' not an override, so those lookups match by reference.
Imports System.Xml.Serialization


Namespace AdminInfo.EnableFunctionInfo

    <XmlType(Namespace:="DataObjectV515s.Device.AdminInfo.EnableFunctionInfo")> _
    Public Class CFunctionStatusList
        Inherits CollectionBase

        Default Public Property Item(ByVal index As Integer) As CFunctionStatus
            Get
                Return DirectCast(Me.List(index), CFunctionStatus)
            End Get
            Set(ByVal value As CFunctionStatus)
                Me.List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CFunctionStatus) As Integer
            Return (Me.List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CFunctionStatus) As Integer
            Return (Me.List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CFunctionStatus)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CFunctionStatus)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CFunctionStatus) As Boolean
            Return (Me.List.Contains(value))
        End Function

        Public Function Copy() As CFunctionStatusList
            Dim objNew As New CFunctionStatusList

            For i As Integer = 0 To Me.Count - 1 Step 1
                ' Each entry is copied through CFunctionStatus.Copy, so the new list holds new
                ' objects rather than shared references; a Nothing entry raises an exception here.
                objNew.Add(Me.Item(i).Copy)
            Next i

            Copy = objNew
        End Function

        Public Overloads Function Equals(ByVal objInfo As CFunctionStatusList) As Boolean
            If objInfo Is Nothing Then Return False
            ' Order matters: two lists holding the same entries in a different order compare as
            ' unequal.
            If objInfo.Count <> Me.Count Then Return False

            For i As Integer = 0 To Me.Count - 1 Step 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
            Next
            Return True
        End Function

    End Class

End Namespace
