' Typed list of strings built on CollectionBase, whose inner List stores the values, so Add,
' Insert, Remove, IndexOf and Contains pass straight through to it. Copy adds the same string
' values to a new list, which is enough because strings are immutable. Equals compares two lists
' position by position.
Namespace AdminSetting.DetailInfo.Parameter

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV54.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CReportPrintCollection
        Inherits System.Collections.CollectionBase

        Public Sub New()
        End Sub

        Default Public Property Item(ByVal index As Integer) As String
            Get
                Return CType(List(index), String)
            End Get
            Set(ByVal Value As String)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As String) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' Unlike object entries, strings override Object.Equals, so IndexOf, Contains and Remove
        ''' here match by text, ordinally and case-sensitively.
        ''' </summary>
        Public Function IndexOf(ByVal value As String) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As String)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As String)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As String) As Boolean
            Return List.Contains(value)
        End Function

        Public Function Copy() As CReportPrintCollection
            Copy = New CReportPrintCollection
            For i As Integer = 0 To Me.Count - 1
                Copy.Add(Me.Item(i))
            Next
        End Function

        ''' <summary>
        ''' Returns False for Nothing or a different count, then compares each pair ordinally;
        ''' "A","b" against "A","B" returns False at index 1. A Nothing entry in objInfo throws
        ''' NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CReportPrintCollection) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For i As Integer = 0 To Me.Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function

    End Class

End Namespace
