' Provides a typed list of mode counter entries built on CollectionBase for XmlSerializer. It
' offers element-wise Copy and position-ordered Equals but, unlike the other counter lists, no
' lookup by type.
Namespace AdminInfo.Counter.Parameter
#Region " CModeCounterInfoList "
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV41.Device.AdminInfo.Counter.Parameter")> _
Public Class CModeCounterInfoList
    Inherits System.Collections.CollectionBase

    ''' <summary>
    ''' Reads and writes go straight to the inner ArrayList; an index below 0 or at Count or beyond
    ''' throws ArgumentOutOfRangeException.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As CModeCounterInfo
        Get
            Return CType(List(index), CModeCounterInfo)
        End Get
        Set(ByVal Value As CModeCounterInfo)
            List(index) = Value
        End Set
    End Property

    Public Function Add(ByVal value As CModeCounterInfo) As Integer

        Return List.Add(value)

    End Function

    ''' <summary>
    ''' Matching uses Object.Equals, that is reference identity, so an equal-looking but separate
    ''' entry gives -1.
    ''' </summary>
    Public Function IndexOf(ByVal value As CModeCounterInfo) As Integer

        Return List.IndexOf(value)

    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CModeCounterInfo)

        List.Insert(index, value)

    End Sub

    Public Sub Remove(ByVal value As CModeCounterInfo)

        List.Remove(value)

    End Sub

    Public Function Contains(ByVal value As CModeCounterInfo) As Boolean

        Return List.Contains(value)

    End Function


    ' メソッド
    Public Function Copy() As CModeCounterInfoList
        ' Each entry is duplicated with its own Copy, which gives the result its own entry
        ' objects.
        Dim objTo As New CModeCounterInfoList
        Dim i As Integer
        For i = 0 To Me.Count - 1
            objTo.Add(Me.Item(i).Copy)
        Next
        Return objTo
    End Function
    ''' <summary>
    ''' The Count check guards the loop so both lists are walked with the same indexes; for example,
    ''' lists of 2 and 3 entries return False before any entry is compared.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CModeCounterInfoList) As Boolean
        If objInfo Is Nothing Then Return False
        If objInfo.Count <> Me.Count Then Return False
        Dim i As Integer
        For i = 0 To Me.Count - 1
            If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
        Next
        Return True
    End Function

End Class
#End Region
End Namespace
