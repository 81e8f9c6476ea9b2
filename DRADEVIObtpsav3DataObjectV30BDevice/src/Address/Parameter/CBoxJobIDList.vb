' Keeps an ordered list of box job IDs as strings, stored in the inner List that CollectionBase
' provides. The typed indexer and Add(String) give XML serialization a string element type for the
' collection. Copy and Equals treat the list as a sequence, so both order and duplicates matter.
Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' BoxJobIDList
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CBoxJobIDList
        Inherits System.Collections.CollectionBase

    #Region "Indexer"
        ''' <summary>
        ''' The stored Object is converted to String when read.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As String
            Get
                Return List.Item(index)
            End Get
            Set(ByVal Value As String)
                List.Item(index) = Value
            End Set
        End Property
    #End Region

    #Region "Method"
        Public Function Add(ByVal value As String) As Integer
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As String) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As String)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As String)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As String) As Boolean
            Return List.Contains(value)
        End Function


        ''' <summary>
        ''' Builds a new list and adds each entry in index order. The string references are shared,
        ''' and strings cannot be changed in place.
        ''' </summary>
        Public Function Copy() As CBoxJobIDList
            Dim objBoxJobIdList As New CBoxJobIDList
            For index As Integer = 0 To Count - 1
                objBoxJobIdList.Add(Me(index))
            Next

            Return objBoxJobIdList
        End Function

        ''' <summary>
        ''' Returns False when objInfo is Nothing or the counts differ, then compares entries
        ''' position by position. For example, ["a","b"] and ["b","a"] are not equal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CBoxJobIDList) As Boolean
            Dim boxJobIDList As CBoxJobIDList = objInfo
            If boxJobIDList Is Nothing Then Return False
            If boxJobIDList.Count <> Count Then Return False
            For index As Integer = 0 To Count - 1
                If Not boxJobIDList(index).Equals(Me(index)) Then Return False
            Next
            Return True
        End Function


    #End Region

    End Class
End Namespace
