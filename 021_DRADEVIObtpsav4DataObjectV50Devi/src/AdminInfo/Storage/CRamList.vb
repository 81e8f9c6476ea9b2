' Holds an ordered, typed list of CRam entries built on CollectionBase, with the typed Add and
' indexer that XmlSerializer uses for the items. It adds a per-entry deep Copy and an
' index-by-index Equals, which CStorage relies on.
Option Explicit On 
Option Strict On

Imports System.Xml.Serialization

Namespace AdminInfo.Storage
    <XmlTypeAttribute(Namespace:="DataObjectV50.Device.AdminInfo.Storage")> _
    Public Class CRamList
        Inherits CollectionBase

        Public Sub New()
            MyBase.New()
        End Sub

        Default Public Property Item(ByVal index As Integer) As CRam
            Get
                Return CType(List(index), CRam)
            End Get
            Set(ByVal value As CRam)
                List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CRam) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' Lookup compares references, since CRam does not override Object.Equals, so a copy with
        ''' equal values returns -1.
        ''' </summary>
        Public Function IndexOf(ByVal value As CRam) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CRam)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CRam)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CRam) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Each entry goes through CRam.Copy, so changing a copied entry never affects this list.
        ''' </summary>
        Public Function Copy() As CRamList
            Dim data As CRamList = New CRamList
            Dim i As Integer
            For i = 0 To Count - 1
                data.Add(Item(i).Copy)
            Next
            Return data
        End Function

        ''' <summary>
        ''' Returns False for Nothing or a different Count before touching any entry. Otherwise each
        ''' pair at the same index must match, so reordering entries makes the lists unequal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CRamList) As Boolean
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
