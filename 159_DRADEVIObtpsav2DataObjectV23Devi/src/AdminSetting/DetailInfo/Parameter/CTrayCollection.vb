' Strongly typed list of CTray built on CollectionBase; XmlSerializer uses the typed indexer and
' Add method to handle the elements. Copy creates a new collection of tray copies, so no CTray is
' shared with the source. Equals checks the count first and then the trays by position, using the
' field-by-field comparison in CTray. CInputUnit depends on both methods for its own Copy and
' Equals.
Namespace AdminSetting.DetailInfo.Parameter
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CTrayCollection
        Inherits System.Collections.CollectionBase

#Region "Constructor"
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region "Method"

        ''' <summary>
        ''' An index outside 0 to Count - 1 raises ArgumentOutOfRangeException. The stored Object is
        ''' converted back to CTray.
        ''' </summary>
        Public Default Property Item(ByVal index As Integer) As CTray
            Get
                Return List(index)
            End Get
            Set(ByVal Value As CTray)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CTray) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Remove and Contains rely on Object.Equals, which CTray does not override. A
        ''' tray with identical values but a different instance is not found.
        ''' </summary>
        Public Function IndexOf(ByVal value As CTray) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CTray)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CTray)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CTray) As Boolean
            Return List.Contains(value)
        End Function
#End Region

#Region "Copy"
        Public Function Copy() As CTrayCollection
            Dim ret As New CTrayCollection

            For i As Integer = 0 To Count - 1
                ' Each tray is copied through CTray.Copy, which also copies its paper size and
                ' current level.
                ret.Add(Me.Item(i).Copy())
            Next

            Return ret
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' For example, lists holding trays [1, 2] and [2, 1] are unequal, because position 0
        ''' differs. An empty list equals another empty list.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTrayCollection) As Boolean
            If (objInfo Is Nothing) Then
                Return False
            End If

            If (objInfo.Count <> Me.Count) Then
                Return False
            End If

            For i As Integer = 0 To Me.Count - 1
                With objInfo
                    ' The other collection's tray at each index must not be Nothing, since its
                    ' typed Equals reads this tray's values.
                    If Not .Item(i).Equals(Me.Item(i)) Then
                        Return False
                    End If
                End With
            Next

            Return True
        End Function
#End Region

    End Class
End Namespace
