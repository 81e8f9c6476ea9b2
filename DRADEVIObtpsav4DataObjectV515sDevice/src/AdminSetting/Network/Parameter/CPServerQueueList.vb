' Keeps the ordered queues of one CPServer as a typed CollectionBase. Its Copy and Equals are what
' CPServer.Copy and CPServer.Equals call for the QueueList.
Namespace AdminSetting.Network.Parameter

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Network.Parameter")> _
    Public Class CPServerQueueList
        Inherits System.Collections.CollectionBase

#Region " Collection  "

        Default Public Property Item(ByVal index As Integer) As CPServerQueue
            Get
                Return DirectCast(Me.List.Item(index), CPServerQueue)
            End Get
            Set(ByVal Value As CPServerQueue)
                Me.List.Item(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CPServerQueue) As Integer
            ' Add returns the new entry's position, and CollectionBase rejects Nothing with
            ' ArgumentNullException. IndexOf, Remove and Contains match by reference.
            Return (Me.List.Add(value))
        End Function
        Public Function IndexOf(ByVal value As CPServerQueue) As Integer
            Return (Me.List.IndexOf(value))
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CPServerQueue)
            Me.List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As CPServerQueue)
            Me.List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CPServerQueue) As Boolean
            Return (Me.List.Contains(value))
        End Function
#End Region

#Region " Method  "
        Public Function Copy() As CPServerQueueList

            Dim objInfo As New CPServerQueueList()
            For i As Integer = 0 To Me.Count - 1
                ' Each queue is copied with CPServerQueue.Copy, so the result holds new objects.
                objInfo.Add(Me.Item(i).Copy())
            Next
            Return objInfo
        End Function


        Public Overloads Function Equals(ByVal objInfo As CPServerQueueList) As Boolean

            ' A Nothing argument returns False instead of throwing. A count mismatch, such as 2
            ' queues against 3, returns False before any element is compared.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False

            For i As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next

            Return True
        End Function
#End Region

    End Class


End Namespace
