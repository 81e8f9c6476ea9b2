' A typed list of CConsumable built on CollectionBase. Each member forwards to the inner List with
' a cast or typed parameter. Copy rebuilds the list element by element, and Equals compares the
' elements pairwise by index.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminInfo.Comsumable

Namespace AdminInfo
    <XmlType(Namespace:="DataObjectV66.Device.AdminInfo")> _
    Public Class CConsumableList
        Inherits CollectionBase

        Default Public Property Item(ByVal index As Integer) As CConsumable
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
                Return CType(Me.List.Item(index), CConsumable)
            End Get
            Set(Value As CConsumable)
                Me.List.Item(index) = Value
            End Set
        End Property
        Public Function Add(ByVal value As CConsumable) As Integer
            Return Me.List.Add(value)
        End Function
        Public Function IndexOf(ByVal value As CConsumable) As Integer
            Return Me.List.IndexOf(value)
        End Function
        ''' <summary>
        ''' Index may equal Count, which appends; a larger index throws ArgumentOutOfRangeException.
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CConsumable)
            Me.List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CConsumable)
            ' CollectionBase raises ArgumentException when value is not in the list.
            Me.List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CConsumable) As Boolean
            Return Me.List.Contains(value)
        End Function
        ''' <summary>
        ''' Each element is duplicated through its own Copy, so a Nothing element makes this throw.
        ''' </summary>
        Public Function Copy() As CConsumableList
            Dim objNew As New CConsumableList
            Dim intIndex As Integer

            For intIndex = 0 To Me.Count() - 1
                objNew.Add(Me.Item(intIndex).Copy())
            Next

            Return objNew
        End Function

        ''' <summary>
        ''' True only when both lists have the same count and element i of each matches for every i,
        ''' so order matters. Equals is invoked on the other list's element, passing this list's
        ''' element.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CConsumableList _
                                         ) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If

            If (objInfo.Count <> Me.Count()) Then
                Return False
            End If

            Dim intIndex As Integer

            For intIndex = 0 To Me.Count() - 1
                If (objInfo.Item(intIndex).Equals(Me.Item(intIndex)) = False) Then
                    Return False
                End If
            Next

            Return True
        End Function
    
    End Class
End Namespace
