' Holds an ordered, typed list of CRegistFileStamp objects on top of CollectionBase, with an XML
' type namespace for serialization. Elements go in through Add or Insert and come back through the
' typed indexer. Copy builds a new list by calling each element's own Copy, and Equals compares
' two lists position by position.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common

Namespace AdminSetting.Permanent.Parameter
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CRegistFileStampList
        Inherits System.Collections.CollectionBase
        Public Sub New()
        End Sub

        Default Public Property Item(ByVal index As Integer) As CRegistFileStamp
            Get
                Return CType(Me.List(index), CRegistFileStamp)
            End Get
            Set(ByVal Value As CRegistFileStamp)
                Me.List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CRegistFileStamp) As Integer
            Return (Me.List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CRegistFileStamp) As Integer
            Return (Me.List.IndexOf(value))
        End Function

        ''' <summary>
        ''' CollectionBase rejects an index outside 0 through Count with
        ''' ArgumentOutOfRangeException, and inserting at Count appends.
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CRegistFileStamp)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' CollectionBase throws ArgumentException when value is not in the list.
        ''' </summary>
        Public Sub Remove(ByVal value As CRegistFileStamp)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CRegistFileStamp) As Boolean
            Return (Me.List.Contains(value))
        End Function

        ''' <summary>
        ''' Deep copy in index order, so the new list keeps the same positions; a Nothing element
        ''' makes Item(i).Copy throw NullReferenceException.
        ''' </summary>
        Public Function Copy() As CRegistFileStampList
            Dim objRegistFileStampList As New CRegistFileStampList
            For i As Integer = 0 To Count - 1
                objRegistFileStampList.Add(Item(i).Copy)
            Next
            Return objRegistFileStampList
        End Function

        ''' <summary>
        ''' Nothing or a different Count gives False; otherwise every pair at the same index must
        ''' match, so the same stamps in another order compare unequal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CRegistFileStampList) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Count Then Return False
            For i As Integer = 0 To Count - 1
                If Not objInfo(i).Equals(Item(i)) Then Return False
            Next
            Return True
        End Function
    End Class
End Namespace
