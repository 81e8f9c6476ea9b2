' Keeps an ordered list of job IDs as strings, built on CollectionBase so that each typed member
' passes through to its inner List. Copy and Equals walk the items by index, so order matters in
' both.
Imports System.Text
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.Parameter

Namespace Address.Parameter

    <XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> _
    Public Class CBoxJobIDList
        Inherits CollectionBase

        Default Public Property Item(ByVal index As Integer) As String
            Get
                ' The inner list stores Object values; each one is converted back to String on the
                ' way out.
                Return List.Item(index)
            End Get
            Set(ByVal value As String)
                List.Item(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As String) As Integer
            ' Returns the index the value was placed at. CollectionBase rejects Nothing by
            ' default, so the list never holds Nothing entries, and the Equals loop can call
            ' Equals on each item.
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As String) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As String)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As String)
            ' CollectionBase throws ArgumentException when the value is not in the list.
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As String) As Boolean
            Return List.Contains(value)
        End Function

        Public Function Copy() As CBoxJobIDList
            Dim objBoxJobIDList As New CBoxJobIDList
            For i As Integer = 0 To Me.Count - 1
                objBoxJobIDList.Add(Me.Item(i))
            Next
            Return objBoxJobIDList
        End Function

        ''' <summary>
        ''' Requires the same count and the same string at each index. For example, ["A","B"]
        ''' against ["B","A"] returns False at index 0.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CBoxJobIDList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If


            With objInfo
                If .Count <> Me.Count Then
                    Return False
                End If

                For i As Integer = 0 To Me.Count - 1
                    If Not .Item(i).Equals(Me.Item(i)) Then
                        Return False
                    End If
                Next
            End With
            Return True
        End Function

    End Class

End Namespace
