Imports System
Imports System.Collections.Generic

Namespace AdminSetting.Network.Parameter

    ''' <summary>LPR queue information list</summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Network.Parameter")> _
    Public Class CLprQueueList
        Inherits System.Collections.CollectionBase

        ''' <summary>Add, get, an object</summary>
        ''' <param name="index">index</param>
        ''' <value>Objects to set</value>
        ''' <returns>Get object</returns>
        <System.Xml.Serialization.XmlElement(ElementName:="Queue")> _
        Default Public Property Item(ByVal index As Integer) As CLprQueue
            Get
                Return CType(Me.List(index), CLprQueue)
            End Get
            Set(ByVal value As CLprQueue)
                Me.List(index) = value
            End Set
        End Property

        ''' <summary>Add</summary>
        Public Function Add(ByVal value As CLprQueue) As Integer
            ' XmlSerializer also uses Add when loading. No limit on the number of queues is
            ' checked.
            Return MyBase.List.Add(value)
        End Function
        ''' <summary>Get the index value of an object</summary>
        Public Function IndexOf(ByVal value As CLprQueue) As Integer
            ' IndexOf, Contains and Remove rely on Object.Equals and so match by reference.
            ' Removing a queue that is not in the list throws ArgumentException.
            Return MyBase.List.IndexOf(value)
        End Function
        ''' <summary>Insert</summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CLprQueue)
            MyBase.List.Insert(index, value)
        End Sub
        ''' <summary>Delete</summary>
        Public Sub Remove(ByVal value As CLprQueue)
            MyBase.List.Remove(value)
        End Sub
        ''' <summary>Get whether it is included</summary>
        ''' <param name="value">objects to look for</param>
        ''' <returns>return value</returns>
        Public Function Contains(ByVal value As CLprQueue) As Boolean
            Return MyBase.List.Contains(value)
        End Function

        ''' <summary>Copy</summary>
        ''' <returns>Copied objects</returns>
        Public Function Copy() As CLprQueueList
            Dim objNewInstance As New CLprQueueList()
            For intCount As Integer = 0 To MyBase.Count - 1
                objNewInstance.Add(Me(intCount).Copy())
            Next


            Return objNewInstance
        End Function

        ''' <summary>Compare Check</summary>
        ''' <param name="objInfo">listobjects to be compared</param>
        ''' <returns>Compare results</returns>
        Public Function Equals(ByVal objInfo As CLprQueueList) As Boolean
            ' If different, false
            If objInfo Is Nothing Then Return False
            ' The comparison is positional, so order matters. Two empty lists are equal.
            If objInfo.Count <> MyBase.Count Then Return False
            For intCount As Integer = 0 To MyBase.Count - 1
                If Not objInfo(intCount).Equals(Me(intCount)) Then Return False
            Next

            Return True
        End Function

    End Class

End Namespace
