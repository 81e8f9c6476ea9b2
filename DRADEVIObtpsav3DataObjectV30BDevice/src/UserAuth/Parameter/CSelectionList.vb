' Strongly typed list of CSelectionData built on CollectionBase, whose typed members cast to and
' from the inner untyped list. Copy clones each element, and Equals compares the two lists element
' by element in order.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    <Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV30B.Device.UserAuth.Parameter")> _
    Public Class CSelectionList
       Inherits System.Collections.CollectionBase

    #Region " Properties "

       Default Public Property Item( ByVal index As Integer ) As CSelectionData
          Get
             Return CType( Me.List( index ), CSelectionData )
          End Get
          Set( ByVal Value As CSelectionData )
             Me.List( index ) = Value
          End Set
       End Property

    #End Region

    #Region " Methods "

       Public Function Add( ByVal value As CSelectionData ) As Integer
          Return Me.List.Add( value )
       End Function

       ''' <summary>
       ''' IndexOf, Contains and Remove use the inner list's object comparison, which CSelectionData
       ''' does not override. They therefore find only the same instance, not an equal-valued copy.
       ''' </summary>
       Public Function IndexOf( ByVal value As CSelectionData ) As Integer
          Return Me.List.IndexOf( value )
       End Function

       Public Sub Insert( ByVal index As Integer, ByVal value As CSelectionData )
          Me.List.Insert( index, value )
       End Sub

       Public Sub Remove( ByVal value As CSelectionData )
          Me.List.Remove( value )
       End Sub

       Public Function Contains( ByVal value As CSelectionData ) As Boolean
          Return Me.List.Contains( value )
       End Function

       ''' <summary>
       ''' Each element is cloned through its own Copy, so editing the result never touches this
       ''' list's items.
       ''' </summary>
       Public Function Copy() As CSelectionList
          Dim objSelectionList As New CSelectionList
          For i As Integer = 0 To Me.Count - 1
             objSelectionList.Add( Me.Item( i ).Copy )
          Next
          Return objSelectionList
       End Function

       ''' <summary>
       ''' Order matters: [A, B] and [B, A] are unequal. A Nothing argument returns False, but a
       ''' Nothing element in objInfo makes the call throw.
       ''' </summary>
       Public Function Equals( ByVal objInfo As CSelectionList ) As Boolean
          If ( objInfo Is Nothing ) Then
             Return False
          ElseIf ( objInfo.Count <> Me.Count ) Then
             Return False
          Else
             For i As Integer = 0 To Me.Count - 1
                If ( objInfo.Item( i ).Equals( Me.Item( i ) ) = False ) Then
                   Return False
                End If
             Next
          End If
          Return True
       End Function
    #End Region

    End Class
End Namespace
