' Typed list of SNMP user entries built on CollectionBase, whose protected List holds the items.
' The wrappers cast to and from Parameter.CSnmpUser. Copy, Equals and the lookup by access type
' all walk the items by index from 0 to Count - 1.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlType(Namespace:="DataObject.Device.AdminSetting.Network")> _
    Public Class CUserList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' An index outside 0 to Count - 1 makes the underlying list throw
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As Parameter.CSnmpUser
            Get
                Return CType(List.Item(index), Parameter.CSnmpUser)
            End Get
            Set(ByVal value As Parameter.CSnmpUser)
                List.Item(index) = value
            End Set
        End Property
        Public Function Add(ByVal value As Parameter.CSnmpUser) As Integer
            Return List.Add(value)
        End Function
        Public Function IndexOf(ByVal value As Parameter.CSnmpUser) As Integer
            Return List.IndexOf(value)
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CSnmpUser)
            List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As Parameter.CSnmpUser)
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As Parameter.CSnmpUser) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Adds each item's Copy in source order, so indexes in the new list match the original.
        ''' </summary>
        Public Function Copy() As CUserList
            Dim objNew As New CUserList
            For i As Integer = 0 To Me.Count - 1
                objNew.Add(Me.Item(i).Copy())
            Next
            Return objNew
        End Function
        ''' <summary>
        ''' Returns False for Nothing or for a different count before looking at any item. After
        ''' that it compares by position, so the same users in a different order are unequal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CUserList) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' Linear scan that returns the first entry whose AccessType matches. It returns Nothing
        ''' when no entry matches or the list is empty, so callers must test the result.
        ''' </summary>
        Public Function GetItemByAccessType(ByVal _AccessType As String) As Parameter.CSnmpUser
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).AccessType = _AccessType Then
                    Return Me.Item(i)
                End If
            Next
            Return Nothing
        End Function
    End Class
End Namespace
