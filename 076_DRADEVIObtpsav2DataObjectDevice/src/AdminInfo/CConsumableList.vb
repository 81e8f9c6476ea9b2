' Keeps an ordered, XML-serializable list of Comsumable.CConsumable items on top of
' CollectionBase, whose protected List does all the storage. The typed wrappers hand each call
' straight to that list. Copy and Equals walk the list by index and delegate to each element's own
' Copy and Equals, so cloning is deep and comparison goes position by position.
Imports System
Imports System.Collections
Imports System.Xml.Serialization

Namespace AdminInfo
    <XmlType(NameSpace:="DataObject.Device.AdminInfo")> _
Public Class CConsumableList
    Inherits System.Collections.CollectionBase

#Region "Access Property"
    Public Default Property Item(ByVal index As Integer) As Comsumable.CConsumable
        Get
            ' The cast fails with InvalidCastException only if something other than a CConsumable
            ' was put in through the IList interface; an index outside 0 to Count - 1 throws
            ' ArgumentOutOfRangeException.
            Return CType(List.Item(index), Comsumable.CConsumable)
        End Get
        Set(ByVal value As Comsumable.CConsumable)
            List.Item(index) = value
        End Set
    End Property

#End Region

#Region "Constructor/Finalize"
    ' NO CONSTRUCTOR

#End Region

#Region "Public Method for List"
    Public Function Add(ByVal value As Comsumable.CConsumable) As Integer
        Add = List.Add(value)
    End Function

    ''' <summary>
    ''' IndexOf, Remove and Contains match through Object.Equals, which CConsumable does not
    ''' override, so they find only the same instance, not an equal copy.
    ''' </summary>
    Public Function IndexOf(ByVal value As Comsumable.CConsumable) As Integer
        IndexOf = List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As Comsumable.CConsumable)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As Comsumable.CConsumable)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As Comsumable.CConsumable) As Boolean
        ' If value is not found in the List of items, it returns False otherwise True.
        Contains = List.Contains(value)
    End Function

#End Region

#Region "Public Method"
    ''' <summary>
    ''' Order is kept: the copy at each index comes from the element's own Copy, so no element
    ''' object is shared with Me.
    ''' </summary>
    Public Function Copy() As CConsumableList
        Dim objNew As New CConsumableList
        For lc As Integer = 0 To Me.Count - 1
            objNew.Add(Me.Item(lc).Copy)
        Next lc
        Return objNew
    End Function


    ''' <summary>
    ''' Comparison is by position, so a list A, B against B, A gives False even though both hold
    ''' equal items; a Nothing argument or a different Count gives False before any element is
    ''' checked.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CConsumableList) As Boolean
        If (objInfo Is Nothing) Then
            Return False
        End If

        If objInfo.Count <> Me.Count Then
            Return False
        End If

        For lc As Integer = 0 To Me.Count - 1
            If objInfo.Item(lc).Equals(Me.Item(lc)) = False Then
                Return False
            End If
        Next lc
        Return True
    End Function

#End Region
End Class
End Namespace
