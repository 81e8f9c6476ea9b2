' A typed list of CModeCounterInfo items built on CollectionBase, so XmlSerializer can write and
' read it through the typed indexer and Add. Copy builds a new list from each item's own Copy, and
' Equals compares two lists position by position.
Imports System.Xml.Serialization

Namespace AdminInfo.Counter.Parameter

    <XmlType(Namespace:="DataObjectV5211.Device.AdminInfo.Counter.Parameter")> _
    Public Class CModeCounterInfoList
        Inherits CollectionBase

        ''' <summary>
        ''' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CModeCounterInfo
            Get
                Return DirectCast(Me.List(index), CModeCounterInfo)
            End Get
            Set(ByVal value As CModeCounterInfo)
                Me.List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the zero-based position of the new item. CollectionBase rejects Nothing with
        ''' ArgumentNullException.
        ''' </summary>
        Public Function Add(ByVal value As CModeCounterInfo) As Integer
            Return (Me.List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CModeCounterInfo) As Integer
            Return (Me.List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CModeCounterInfo)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CModeCounterInfo)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CModeCounterInfo) As Boolean
            Return (Me.List.Contains(value))
        End Function

        ''' <summary>
        ''' An empty list gives an empty copy, since the loop from 0 to -1 does not run.
        ''' </summary>
        Public Function Copy() As CModeCounterInfoList
            Dim objNew As New CModeCounterInfoList

            For i As Integer = 0 To Me.Count - 1 Step 1
                objNew.Add(Me.Item(i).Copy)
            Next i

            Copy = objNew
        End Function

        ''' <summary>
        ''' Order matters: two lists holding matching items in a different order compare unequal.
        ''' Each pair is compared with the item type's Equals, called on the argument's item.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CModeCounterInfoList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For i As Integer = 0 To Me.Count - 1 Step 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function

    End Class

End Namespace
