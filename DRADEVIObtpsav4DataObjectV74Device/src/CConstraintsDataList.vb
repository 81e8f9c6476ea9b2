Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Constraints

''' <summary>
''' Typed list of CConstraintsDataInf over CollectionBase. The typed members forward to the inner
''' List, Copy builds a new list from each item's Copy, and Equals compares two lists item by item.
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device")> _
Public Class CConstraintsDataList
    Inherits CollectionBase

    Public Default Property Item(ByVal index As Integer) As CConstraintsDataInf
        Get
            Return CType(Me.List(index), CConstraintsDataInf)
        End Get
        Set(ByVal Value As CConstraintsDataInf)
            Me.List(index) = Value
        End Set
    End Property

    Public Function Add(ByVal value As CConstraintsDataInf) As Integer
        Return Me.List.Add(value)
    End Function

    Public Function IndexOf(ByVal value As CConstraintsDataInf) As Integer
        Return Me.List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CConstraintsDataInf)
        Me.List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CConstraintsDataInf)
        Me.List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CConstraintsDataInf) As Boolean
        Return Me.List.Contains(value)
    End Function

    Public Function Copy() As CConstraintsDataList
        Dim objInfo As New CConstraintsDataList
        For i As Integer = 0 To Me.Count - 1
            objInfo.Add(Me.Item(i).Copy())
        Next
        Return objInfo
    End Function

    ''' <summary>
    ''' Order-sensitive: Nothing or a different Count returns False at once. Otherwise, the first
    ''' unequal pair at the same index returns False. A full match, including two empty lists,
    ''' returns True.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CConstraintsDataList) As Boolean
        Dim objResult As Boolean

        If objInfo Is Nothing Then
            objResult = False
        ElseIf objInfo.Count <> Me.Count Then
            objResult = False
        Else
            For i As Integer = 0 To Me.Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    objResult = False
                    GoTo Finish
                End If
            Next
            objResult = True
        End If

Finish:
        Return objResult
    End Function
End Class
