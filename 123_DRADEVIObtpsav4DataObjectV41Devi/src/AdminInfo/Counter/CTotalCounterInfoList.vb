' Provides a typed list of total counter entries built on CollectionBase, with element-wise Copy,
' ordered Equals and a lookup from the nested ETotalCounterType2 enum to a parsed 64-bit count.
' The lookup links the enum to the data only through the member name text, so renaming a member
' changes which Type string it finds.
Namespace AdminInfo.Counter
#Region " CTotalCounterInfoList "
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV41.Device.AdminInfo.Counter")> _
Public Class CTotalCounterInfoList
    Inherits System.Collections.CollectionBase


    ''' <summary>
    ''' XmlSerializer reads and fills this list through this indexer and Add, so neither may be
    ''' removed or made non-public.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As Parameter.CTotalCounterInfo
        Get
            Return CType(List(index), Parameter.CTotalCounterInfo)
        End Get
        Set(ByVal Value As Parameter.CTotalCounterInfo)
            List(index) = Value
        End Set
    End Property

    Public Function Add(ByVal value As Parameter.CTotalCounterInfo) As Integer

        Return List.Add(value)

    End Function

    Public Function IndexOf(ByVal value As Parameter.CTotalCounterInfo) As Integer

        Return List.IndexOf(value)

    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CTotalCounterInfo)

        List.Insert(index, value)

    End Sub

    Public Sub Remove(ByVal value As Parameter.CTotalCounterInfo)

        List.Remove(value)

    End Sub

    Public Function Contains(ByVal value As Parameter.CTotalCounterInfo) As Boolean

        Return List.Contains(value)

    End Function


    ' メソッド
    Public Function Copy() As CTotalCounterInfoList
        Dim objTo As New CTotalCounterInfoList
        Dim i As Integer
        For i = 0 To Me.Count - 1
            ' Each entry is replaced by its own Copy, so editing an entry in the result leaves the
            ' source list's entry untouched.
            objTo.Add(Me.Item(i).Copy)
        Next
        Return objTo
    End Function
    Public Function Equals(ByVal objInfo As CTotalCounterInfoList) As Boolean
        If objInfo Is Nothing Then Return False
        If objInfo.Count <> Me.Count Then Return False
        Dim i As Integer
        For i = 0 To Me.Count - 1
            ' The call runs on the argument's entry, so a Nothing entry at the same position
            ' throws NullReferenceException rather than returning False.
            If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
        Next
        Return True
    End Function
    ''' <summary>
    ''' For example, DuplexTotal becomes "DuplexTotal". When two entries share that Type, only the
    ''' first one's Count is returned. An entry with Type Nothing throws when it is reached, and an
    ''' empty list gives -1.
    ''' </summary>
    Public Function GetByType(ByVal _Type As ETotalCounterType2) As Int64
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
    ''' トータルカウンター取得 Type種別
    ''' </summary>
    Public Enum ETotalCounterType2
        Total
        DuplexTotal
        Document
        Paper
        TotalLarge
    End Enum

End Class
#End Region
End Namespace
