' Provides a typed list of print counter entries built on CollectionBase. It adds element-wise
' copying, position-by-position comparison and GetByType, which turns a counter type into a 64-bit
' count by matching the enum member's name text against each entry's Type string.
Namespace AdminInfo.Counter
#Region " CPrintCounterInfoList "
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV41.Device.AdminInfo.Counter")> _
Public Class CPrintCounterInfoList
    Inherits System.Collections.CollectionBase


    ''' <summary>
    ''' XmlSerializer treats this class as a collection through this Integer indexer and Add, so
    ''' both must stay public. An index outside 0 to Count-1 throws ArgumentOutOfRangeException.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As Parameter.CPrintCounterInfo
        Get
            Return CType(List(index), Parameter.CPrintCounterInfo)
        End Get
        Set(ByVal Value As Parameter.CPrintCounterInfo)
            List(index) = Value
        End Set
    End Property

    Public Function Add(ByVal value As Parameter.CPrintCounterInfo) As Integer

        Return List.Add(value)

    End Function

    ''' <summary>
    ''' IndexOf, Contains and Remove go through Object.Equals, which for these entries means
    ''' reference identity, not the field-by-field Equals overload; Remove does nothing when the
    ''' entry is absent.
    ''' </summary>
    Public Function IndexOf(ByVal value As Parameter.CPrintCounterInfo) As Integer

        Return List.IndexOf(value)

    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CPrintCounterInfo)

        List.Insert(index, value)

    End Sub

    Public Sub Remove(ByVal value As Parameter.CPrintCounterInfo)

        List.Remove(value)

    End Sub

    Public Function Contains(ByVal value As Parameter.CPrintCounterInfo) As Boolean

        Return List.Contains(value)

    End Function


    ' メソッド
    Public Function Copy() As CPrintCounterInfoList
        Dim objTo As New CPrintCounterInfoList
        Dim i As Integer
        For i = 0 To Me.Count - 1
            objTo.Add(Me.Item(i).Copy)
        Next
        Return objTo
    End Function
    ''' <summary>
    ''' Entries are compared pairwise by position, so the same entries in a different order give
    ''' False.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CPrintCounterInfoList) As Boolean
        If objInfo Is Nothing Then Return False
        If objInfo.Count <> Me.Count Then Return False
        Dim i As Integer
        For i = 0 To Me.Count - 1
            If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' For example, BwLarge becomes "BwLarge" and is matched ordinally against each entry's Type.
    ''' The first match's Count is parsed with Convert.ToInt64, so an empty Count throws
    ''' FormatException. No match, including on an empty list, returns -1.
    ''' </summary>
    Public Function GetByType(ByVal _Type As ETotalPrintCounterType) As Int64
        Dim stype As String = _Type.ToString
        Dim i As Integer
        For i = 0 To Me.Count - 1
            If Me.Item(i).Type.Equals(stype) = True Then
                Return Convert.ToInt64(Me.Item(i).Count)
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' トータルカウンター取得 Type 種別
    ''' </summary>
    Public Enum ETotalPrintCounterType
        BwTotal
        FullColorTotal
        BiColorTotal
        BwLarge
        FullColorLarge
        BiColorLarge
    End Enum

End Class
#End Region
End Namespace
