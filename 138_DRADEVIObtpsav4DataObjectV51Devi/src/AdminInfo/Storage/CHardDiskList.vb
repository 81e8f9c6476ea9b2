' Keeps an ordered, typed list of disk entries on top of CollectionBase, with a deep Copy and an
' order-sensitive Equals. The typed members only cast and forward to the inner list, so index
' range errors come from CollectionBase.
Option Explicit On 
Option Strict On

Imports System.Xml.Serialization

Namespace AdminInfo.Storage
    <XmlTypeAttribute(Namespace:="DataObjectV51.Device.AdminInfo.Storage")> _
    Public Class CHardDiskList
        Inherits CollectionBase

        Public Sub New()
            MyBase.New()
        End Sub

        Default Public Property Item(ByVal index As Integer) As CHardDisk
            Get
                Return CType(List(index), CHardDisk)
            End Get
            Set(ByVal value As CHardDisk)
                List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CHardDisk) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' List.IndexOf, Contains and Remove match through Object.Equals, which CHardDisk does not
        ''' override. They therefore find only the same instance, not an entry with equal values.
        ''' </summary>
        Public Function IndexOf(ByVal value As CHardDisk) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CHardDisk)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CHardDisk)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CHardDisk) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Calls Copy on each entry, so the new list shares no entry objects with this one. An
        ''' entry of Nothing raises NullReferenceException here.
        ''' </summary>
        Public Function Copy() As CHardDiskList
            Dim data As CHardDiskList = New CHardDiskList
            Dim i As Integer
            For i = 0 To Count - 1
                data.Add(Item(i).Copy)
            Next
            Return data
        End Function

        ''' <summary>
        ''' Compares entries pairwise by position, so lists holding the same disks in a different
        ''' order are unequal. A Nothing argument or a count mismatch returns False before any entry
        ''' is read.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CHardDiskList) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Count Then Return False

            Dim i As Integer
            With objInfo
                For i = 0 To Count - 1
                    If Not .Item(i).Equals(Item(i)) Then Return False
                Next
            End With
            Return True
        End Function
    End Class
End Namespace
