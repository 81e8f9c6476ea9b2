' A strongly typed list of Comsumable.CConsumable items built on CollectionBase, where each
' accessor casts to or forwards to the inner List. Copy rebuilds the list from each item's own
' Copy. Equals compares two lists position by position, so order matters.
Option Strict On
Namespace AdminInfo
    <System.Xml.Serialization.XmlType([Namespace]:="DataObjectV67.Device.AdminInfo")> _
    Public Class CConsumableList
        Inherits System.Collections.CollectionBase


#Region "fields"
#End Region
#Region "constructor"
        Public Sub New()
        End Sub
#End Region
#Region "property"
        ''' <summary>
        ''' The getter casts with CType. The setter and the typed methods below accept only
        ''' CConsumable, which keeps that cast valid for items added through this class.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As Comsumable.CConsumable
            Get
                Return CType(Me.List(index), Comsumable.CConsumable)
            End Get
            Set(ByVal Value As Comsumable.CConsumable)
                Me.List(index) = Value
            End Set
        End Property
#End Region
#Region "method"
        ''' <summary>
        ''' Returns the index at which List.Add stored the item.
        ''' </summary>
        Public Function Add(ByVal value As Comsumable.CConsumable) As Integer
            Return Me.List.Add(value)
        End Function
        Public Function IndexOf(ByVal value As Comsumable.CConsumable) As Integer
            Return Me.List.IndexOf(value)
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As Comsumable.CConsumable)
            Me.List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As Comsumable.CConsumable)
            Me.List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As Comsumable.CConsumable) As Boolean
            Return Me.List.Contains(value)
        End Function

        Public Function Copy() As CConsumableList
            Dim outputObj As New CConsumableList
            ' Items keep their positions in the copy. For an empty list the loop body never runs
            ' and an empty CConsumableList is returned.
            For intCnt As Integer = 0 To (Count - 1)
                outputObj.Add(Item(intCnt).Copy)
            Next
            Return outputObj
        End Function
        ''' <summary>
        ''' A Nothing argument returns False. The counts must match first; then each pair is
        ''' compared with the other list's item as the receiver. For example, [A, B] against [B, A]
        ''' returns False at index 0.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CConsumableList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Count Then
                Return False
            End If

            For intCnt As Integer = 0 To (Count - 1)
                If Not objInfo.Item(intCnt).Equals(Item(intCnt)) Then
                    Return False
                End If
            Next
            Return True
        End Function
#End Region
    End Class
End Namespace
