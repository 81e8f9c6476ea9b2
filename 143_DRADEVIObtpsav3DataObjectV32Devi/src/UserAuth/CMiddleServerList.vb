' A typed list of CMiddleServerControl built on CollectionBase, so storage, Count and removal come
' from the base class's inner list. Copy and Equals work element by element, in index order.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter

Namespace UserAuth
    <XmlType(Namespace:="DataObjectV32.Device.UserAuth")> _
    Public Class CMiddleServerList
        Inherits CollectionBase

        ''' <summary>
        ''' Casts the stored entry back to CMiddleServerControl; an index outside 0 to Count-1
        ''' throws ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CMiddleServerControl
            Get
                Return CType(List(index), CMiddleServerControl)
            End Get
            Set(ByVal Value As CMiddleServerControl)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CMiddleServerControl) As Integer
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CMiddleServerControl) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CMiddleServerControl)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CMiddleServerControl)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CMiddleServerControl) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Clones each element through its own Copy, keeping order. This means editing the new
        ''' list's items leaves the originals as they were; an empty list copies to an empty list.
        ''' </summary>
        Public Function Copy() As CMiddleServerList
            Dim objNew As New CMiddleServerList
            For lp As Integer = 0 To (Count - 1)
                objNew.Add(Me.Item(lp).Copy)
            Next
            Return objNew
        End Function

        ''' <summary>
        ''' Order matters: lists holding the same controls in different positions are unequal.
        ''' Nothing or a different Count returns False before any element is compared.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMiddleServerList) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Count Then Return False
            For li As Integer = 0 To (Count - 1)
                If Not objInfo.Item(li).Equals(Item(li)) Then Return False
            Next
            Return True
        End Function

    End Class
End Namespace
