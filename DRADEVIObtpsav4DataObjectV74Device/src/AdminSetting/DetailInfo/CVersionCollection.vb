' Typed list of CVersion items built on CollectionBase and tagged with an XML type namespace for
' serialization. The typed members pass straight through to the base List, casting on read. Copy
' and the typed Equals walk the items by index and rely on each CVersion's own Copy and Equals.
Imports System.Xml.Serialization
Imports System.Collections.Generic

Namespace AdminSetting.DetailInfo
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminSetting.DetailInfo")> _
Public Class CVersionCollection
    Inherits System.Collections.CollectionBase

    Public Sub New()
    End Sub

    Default Public Property Item(ByVal index As Integer) As CVersion
        Get
            Return CType(List(index), CVersion)
        End Get
        Set(ByVal value As CVersion)
            List(index) = value
        End Set
    End Property

    Public Function Add(ByVal value As CVersion) As Integer
        Return (List.Add(value))
    End Function

    Public Function IndexOf(ByVal value As CVersion) As Integer
        Return (List.IndexOf(value))
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CVersion)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CVersion)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CVersion) As Boolean
        Return (List.Contains(value))
    End Function

    ''' <summary>
    ''' Copy for Collection
    ''' </summary>
    ''' <returns>Copy of Collection</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CVersionCollection

        Dim prmARet As New CVersionCollection

        For prmICnt As Integer = 0 To Count - 1
            ' Each item goes through CVersion.Copy, so the new collection shares no item objects
            ' with this one; an empty collection gives an empty copy.
            prmARet.Add(Item(prmICnt).Copy())
        Next

        Return (prmARet)

    End Function

    ''' <summary>
    ''' MyEquals for Collection
    ''' </summary>
    ''' <param name="objInfo">Other Class</param>
    ''' <returns>True:Equal Flase:Different</returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CVersionCollection) As Boolean

        If objInfo Is Nothing Then Return False

        ' Different counts settle the result early and keep the index loop inside both lists;
        ' order counts, so the same items in another order are unequal.
        If objInfo.Count <> Me.Count Then Return False

        For prmICnt As Integer = 0 To Count - 1
            If objInfo.Item(prmICnt).Equals(Me.Item(prmICnt)) = False Then
                Return False
            End If
        Next

        Return True

    End Function

End Class
End Namespace
